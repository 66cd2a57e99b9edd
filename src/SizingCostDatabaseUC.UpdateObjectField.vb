' Applies one edit from the sizing cost database grids to the model's pipe and junction objects,
' then marks the model as needing a save. The method first turns the grid row into a zero-based
' object index. It then gathers the dependent design case objects linked to the edited object.
' Finally it switches on the change type to rewrite cost database lists, energy database lists,
' cost multipliers or service start and end values. Each change made to the edited object is
' repeated for every dependent index, and a pipe size range row applies it to the range and to
' each pipe whose range name matches. Option Compare Text makes those name comparisons
' case-insensitive, and Option Strict Off lets grid row data and edit text be converted implicitly
' at run time.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl
#Region "Objects Selected in Modify Grid via Range of Cells Selected/"
    ''' <summary>
    ''' Takes the change type plus the grid row and column of the edit. sEdit carries typed text for
    ''' multiplier and service edits, and isRangeSet marks a row that stands for a pipe size range
    ''' rather than a single pipe. DBName and localDBIndex are only forwarded in the recursive call
    ''' below and are not otherwise read here. The method reads the shared tab selection, grids and
    ''' database name lists, and writes to model objects, range sets and the save flag.
    ''' </summary>
    Private Sub UpdateObjectField(ByVal changeType As dbChangeType, Optional ByVal row As Integer = Nothing, Optional ByVal col As Integer = Nothing, Optional ByVal sEdit As String = "", Optional isRangeSet As Boolean = Nothing, Optional DBName As String = "", Optional localDBIndex As Integer = Nothing)
        Dim N As Integer, Jcts() As Integer
        Dim pipeSizeRangeIndex As Integer
        ' Assignment grid rows and modify grid rows sit at different offsets from the zero-based
        ' index used for Jcts and PipeSizeRange. Row 3 gives index 2 for an assignment change but
        ' index 1 for any other change.
        Select Case changeType
            Case dbChangeType.dbAssignCBDAll,
                dbChangeType.dbAssignCBDSelected,
                dbChangeType.dbAssignCBDCheckSingle,
                dbChangeType.dbAssignCDBUncheckSingle,
                dbChangeType.dbAssignEDBAll,
                dbChangeType.dbAssignEDBSelected,
                dbChangeType.dbAssignEDBCheckSingle,
                dbChangeType.dbAssignEDBUncheckSingle
                'All Cost Assignment Criteria Types (See Above List)
                pipeSizeRangeIndex = row - 1
            Case Else
                pipeSizeRangeIndex = row - 2
        End Select

        ' Holds indices of dependent design case objects linked to the edited object. Each branch
        ' below applies the same change to every index in it, and an empty list means only the
        ' edited object changes.
        Dim dbModifyIndices As List(Of Integer)
        ' Builds the Jcts list of junction indices for the pump, CV and junction tabs, with a
        ' different final argument per tab. On the pipes tab Jcts stays unset, and no pipe path
        ' reads it.
        Select Case selectedTab
            Case CodeBase.SizingCostDatabaseUC.dbObjectTypeEnum.dbPumps
                WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, Jcts, N, True, -1, 17)
            Case CodeBase.SizingCostDatabaseUC.dbObjectTypeEnum.dbCVs
                WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, Jcts, N, True, -1, 9)
            Case CodeBase.SizingCostDatabaseUC.dbObjectTypeEnum.dbJcts
                WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, Jcts, N, True, -1, 0)
        End Select

        ' Dependents are looked up by the edited pipe's Number. That number comes from column 0 of
        ' the assignment grid or from the modify grid's row data, depending on which grid raised
        ' the change.
        If selectedTab = dbObjectTypeEnum.dbPipes Then
            If isRangeSet = True Then
                ' A range row edits many pipes through their range name, so no dependent list is
                ' gathered and every loop over dbModifyIndices does nothing.
                dbModifyIndices = New List(Of Integer)
            Else
                Select Case changeType
                    Case dbChangeType.dbAssignCBDAll,
                        dbChangeType.dbAssignCBDSelected,
                        dbChangeType.dbAssignCBDCheckSingle,
                        dbChangeType.dbAssignCDBUncheckSingle
                        dbModifyIndices = GetDependentDesignCasePipeIndicesWithParentPipeTag(PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).Number)
                    Case Else
                        dbModifyIndices = GetDependentDesignCasePipeIndicesWithParentPipeTag(PipeObj(GRD_DBModify.RowData(row)).Number)
                End Select
            End If
        ElseIf selectedTab = dbObjectTypeEnum.dbJcts Then
            Select Case changeType
                Case dbChangeType.dbAssignCBDAll,
                    dbChangeType.dbAssignCBDSelected,
                    dbChangeType.dbAssignCBDCheckSingle,
                    dbChangeType.dbAssignCDBUncheckSingle
                    ' When the dependent design manager has no base record for this junction's
                    ' Number, an empty list is used, so only the junction itself changes.
                    dbModifyIndices = If(OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(JctObj(GRD_DBAssignments.RowData(row)).Number), (OptimizationData.DependentDesignJctMgr.BaseJct(JctObj(GRD_DBAssignments.RowData(row)).Number).GetDDCJcts), New List(Of Integer))
                Case Else
                    dbModifyIndices = If(OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(JctObj(GRD_DBModify.RowData(row)).Number), (OptimizationData.DependentDesignJctMgr.BaseJct(JctObj(GRD_DBModify.RowData(row)).Number).GetDDCJcts), New List(Of Integer))
            End Select
        Else
            ' Pump and CV rows are not looked up through grid row data: the row-derived index
            ' picks the object from Jcts, so the grid's row order has to line up with the order
            ' Jcts is filled in.
            dbModifyIndices = If(OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(JctObj(Jcts(pipeSizeRangeIndex)).Number), (OptimizationData.DependentDesignJctMgr.BaseJct(JctObj(Jcts(pipeSizeRangeIndex)).Number).GetDDCJcts), New List(Of Integer))
        End If

        Dim criteria As String, criteriaPipeSizeRange As String
        Dim I As Integer, k As Integer, MAxObjects As Integer
        Dim J As Integer
        Select Case changeType
            ' Replaces every cost database on the target with the single %ALL% entry. Each target
            ' is cleared first, so nothing from an earlier selection stays alongside it.
            Case dbChangeType.dbAssignCBDAll
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    If isRangeSet = True Then
                        ' For a range row, the range's own list is reset and given %ALL%. The same
                        ' is then done for each pipe whose PipeSizeRangeName equals the range
                        ' Name; under Option Compare Text that match ignores case.
                        ClearAllRangeSetCostDBs(pipeSizeRangeIndex)
                        AddRangeSetCostDB(pipeSizeRangeIndex, "%ALL%")
                        criteria = PipeSizeRange(pipeSizeRangeIndex).Name
                        Dim pipeIndices As New List(Of Integer)
                        ' Pipe indices run from 1 to MaxPipeIndex inclusive. Matching pipes are
                        ' cleared during this scan and collected, so the second loop only adds.
                        For k = 1 To MaxPipeIndex
                            If PipeObj(k).PipeSizeRangeName = criteria Then
                                pipeIndices.Add(k)
                                PipeObj(k).ClearAllCostDBs()
                            End If
                        Next
                        For Each pipeIndex In pipeIndices
                            PipeObj(pipeIndex).AddCostDB("%ALL%") 'Set Value in Model Object to "%ALL%"
                        Next
                    Else
                        ' For a single pipe row, the pipe index is the integer held in column 0 of
                        ' the assignment grid row.
                        PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).ClearAllCostDBs()
                        PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).AddCostDB("%ALL%")
                        For Each dbModifyIndex In dbModifyIndices
                            PipeObj(dbModifyIndex).ClearAllCostDBs()
                            PipeObj(dbModifyIndex).AddCostDB("%ALL%") 'Set Value in Model Object to "%ALL%"
                        Next
                    End If
                End If

                ' Pump and CV rows address their object through Jcts at the row-derived index, so
                ' assignment row 1 maps to Jcts(0).
                If (selectedTab = dbObjectTypeEnum.dbCVs Or selectedTab = dbObjectTypeEnum.dbPumps) Then
                    JctObj(Jcts(pipeSizeRangeIndex)).ClearAllCostDBs()
                    JctObj(Jcts(pipeSizeRangeIndex)).AddCostDB("%ALL%")
                    For Each dbModifyIndex In dbModifyIndices
                        JctObj(dbModifyIndex).ClearAllCostDBs()
                        JctObj(dbModifyIndex).AddCostDB("%ALL%") 'Set Value in Model Object to "%ALL%"
                    Next
                End If

                ' Junction rows carry the object index in the assignment grid's row data,
                ' converted to an integer before indexing JctObj.
                If selectedTab = dbObjectTypeEnum.dbJcts Then
                    JctObj(CommonNumbers.CInteger(GRD_DBAssignments.RowData(row))).ClearAllCostDBs()
                    JctObj(CommonNumbers.CInteger(GRD_DBAssignments.RowData(row))).AddCostDB("%ALL%")
                    For Each dbModifyIndex In dbModifyIndices
                        JctObj(dbModifyIndex).ClearAllCostDBs()
                        JctObj(dbModifyIndex).AddCostDB("%ALL%") 'Set Value in Model Object to "%ALL%"
                    Next
                End If

            ' Same structure as the %ALL% case, but each target receives every name in CostDBs in
            ' list order. The selection is spelled out by name rather than stored as the %ALL%
            ' marker.
            Case dbChangeType.dbAssignCBDSelected
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    If isRangeSet = True Then
                        ClearAllRangeSetCostDBs(pipeSizeRangeIndex)
                        ' The range's own list is rebuilt first, then the matching pipes get the
                        ' same names, which keeps the range and its pipes in step.
                        For Each costDB In CostDBs
                            AddRangeSetCostDB(pipeSizeRangeIndex, costDB)
                        Next

                        criteria = PipeSizeRange(pipeSizeRangeIndex).Name
                        Dim pipeIndices As New List(Of Integer)
                        For k = 1 To MaxPipeIndex
                            If PipeObj(k).PipeSizeRangeName = criteria Then
                                pipeIndices.Add(k)
                                PipeObj(k).ClearAllCostDBs()
                            End If
                        Next
                        For Each pipeIndex In pipeIndices
                            For Each costDB In CostDBs
                                PipeObj(pipeIndex).AddCostDB(costDB)
                            Next
                        Next
                    Else
                        PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).ClearAllCostDBs()
                        For Each costDB In CostDBs
                            PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).AddCostDB(costDB)
                        Next
                        For Each dbModifyIndex In dbModifyIndices
                            PipeObj(dbModifyIndex).ClearAllCostDBs()
                            For Each costDB In CostDBs
                                PipeObj(dbModifyIndex).AddCostDB(costDB)
                            Next
                        Next
                    End If
                End If


                If (selectedTab = dbObjectTypeEnum.dbCVs Or selectedTab = dbObjectTypeEnum.dbPumps) Then
                    JctObj(Jcts(pipeSizeRangeIndex)).ClearAllCostDBs()
                    For Each costDB In CostDBs
                        JctObj(Jcts(pipeSizeRangeIndex)).AddCostDB(costDB)
                    Next
                    For Each dbModifyIndex In dbModifyIndices
                        JctObj(dbModifyIndex).ClearAllCostDBs()
                        For Each costDB In CostDBs
                            JctObj(dbModifyIndex).AddCostDB(costDB)
                        Next
                    Next
                End If

                If selectedTab = dbObjectTypeEnum.dbJcts Then
                    ' Here the row data is passed to JctObj without an explicit conversion,
                    ' relying on Option Strict Off to turn it into an index.
                    JctObj(GRD_DBAssignments.RowData(row)).ClearAllCostDBs()
                    For Each costDB In CostDBs
                        JctObj(GRD_DBAssignments.RowData(row)).AddCostDB(costDB)
                    Next
                    For Each dbModifyIndex In dbModifyIndices
                        JctObj(dbModifyIndex).ClearAllCostDBs()
                        For Each costDB In CostDBs
                            JctObj(dbModifyIndex).AddCostDB(costDB)
                        Next
                    Next
                End If

            ' Checking one cost database box either promotes the row to %ALL% or appends that one
            ' name.
            Case dbChangeType.dbAssignCBDCheckSingle
                Dim AllChecked As Boolean = True
                ' Cost database checkboxes sit in the columns right after the colSelectedCDBs
                ' column; with that column at 3 and three databases, columns 4 to 6 are read. The
                ' test includes the clicked box, so the All branch is taken only when the grid
                ' already shows every box checked.
                For I = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                    If Not GRD_DBAssignments.GetCellCheck(row, I) = 1 Then
                        'If Any on are not checked, all are than going to be checked
                        AllChecked = False
                    End If
                Next
                If AllChecked Then
                    'Uncheck to Check All
                    UpdateObjectField(dbChangeType.dbAssignCBDAll, row, col, sEdit, isRangeSet, DBName, localDBIndex)
                Else
                    If selectedTab = dbObjectTypeEnum.dbPipes Then
                        If isRangeSet = True Then
                            ' The database name comes from row 1 of the clicked column in the
                            ' assignment grid. On this range path neither the range nor the
                            ' matching pipes are cleared first, so the name is added to whatever
                            ' each already holds.
                            AddRangeSetCostDB(pipeSizeRangeIndex, GRD_DBAssignments.TextMatrix(1, col))
                            criteriaPipeSizeRange = PipeSizeRange(pipeSizeRangeIndex).Name
                            For J = 1 To MaxPipeIndex
                                If PipeObj(J).PipeSizeRangeName = criteriaPipeSizeRange Then
                                    PipeObj(J).AddCostDB(GRD_DBAssignments.TextMatrix(1, col))
                                End If
                            Next
                        Else
                            PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).AddCostDB(GRD_DBAssignments.TextMatrix(1, col))
                            For Each dbModifyIndex In dbModifyIndices
                                PipeObj(dbModifyIndex).AddCostDB(GRD_DBAssignments.TextMatrix(1, col))
                            Next
                        End If
                    End If

                    If (selectedTab = dbObjectTypeEnum.dbCVs Or selectedTab = dbObjectTypeEnum.dbPumps) Then
                        ' Pump and CV rows take the name from CostDBs instead of the grid header,
                        ' mapping the column back to a list position. With colSelectedCDBs at 3,
                        ' column 5 gives 5 - 3 - 1 = 1.
                        JctObj(Jcts(pipeSizeRangeIndex)).AddCostDB(CostDBs(col - GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1))
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).AddCostDB(CostDBs(col - GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1))
                        Next
                    End If

                    If selectedTab = dbObjectTypeEnum.dbJcts Then
                        JctObj(GRD_DBAssignments.RowData(row)).AddCostDB(GRD_DBAssignments.TextMatrix(1, col))
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).AddCostDB(GRD_DBAssignments.TextMatrix(1, col))
                        Next
                    End If
                End If

            ' Unchecking clears each target and rebuilds its list from the boxes still checked in
            ' the row. A target that held %ALL% ends up with only the remaining names, and
            ' unchecking the last box leaves an empty list.
            Case dbChangeType.dbAssignCDBUncheckSingle
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    If isRangeSet = True Then
                        ClearAllRangeSetCostDBs(pipeSizeRangeIndex)
                        criteriaPipeSizeRange = PipeSizeRange(pipeSizeRangeIndex).Name
                        Dim pipeIndices As New List(Of Integer)
                        For J = 1 To MaxPipeIndex
                            If PipeObj(J).PipeSizeRangeName = criteriaPipeSizeRange Then
                                pipeIndices.Add(J)
                                PipeObj(J).ClearAllCostDBs()
                            End If
                        Next
                        ' MAxObjects serves only as the column counter over the cost database
                        ' checkbox columns. Each checked column adds its header name to the range
                        ' and then to every matching pipe collected above.
                        For MAxObjects = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                            If GRD_DBAssignments.GetCellCheck(row, MAxObjects) = 1 Then
                                AddRangeSetCostDB(pipeSizeRangeIndex, GRD_DBAssignments.TextMatrix(1, MAxObjects))
                                For Each pipeIndex In pipeIndices
                                    PipeObj(pipeIndex).AddCostDB(GRD_DBAssignments.TextMatrix(1, MAxObjects))
                                Next
                            End If
                        Next
                    Else
                        PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).ClearAllCostDBs()
                        For I = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                            ' Only columns whose check value is 1 contribute; any other value
                            ' counts as unchecked.
                            If GRD_DBAssignments.GetCellCheck(row, I) = 1 Then PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).AddCostDB(GRD_DBAssignments.TextMatrix(1, I))
                        Next
                        For Each dbModifyIndex In dbModifyIndices
                            PipeObj(dbModifyIndex).ClearAllCostDBs()
                            For I = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                                If GRD_DBAssignments.GetCellCheck(row, I) = 1 Then PipeObj(dbModifyIndex).AddCostDB(GRD_DBAssignments.TextMatrix(1, I))
                            Next
                        Next
                    End If
                End If

                If (selectedTab = dbObjectTypeEnum.dbCVs Or selectedTab = dbObjectTypeEnum.dbPumps) Then
                    ' The same checked-box rebuild is applied here, with names taken from CostDBs
                    ' by column offset as in the check case. Each local reference is released
                    ' after its object is rebuilt.
                    Dim CV As CJctCommon = JctObj(Jcts(pipeSizeRangeIndex))
                    CV.ClearAllCostDBs()
                    For I = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                        If GRD_DBAssignments.GetCellCheck(row, I) = 1 Then CV.AddCostDB(CostDBs(I - GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1))
                    Next
                    CV = Nothing
                    For Each dbModifyIndex In dbModifyIndices
                        Dim CVDBModify As CJctCommon = JctObj(dbModifyIndex)

                        CVDBModify.ClearAllCostDBs()
                        For I = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                            If GRD_DBAssignments.GetCellCheck(row, I) = 1 Then CVDBModify.AddCostDB(CostDBs(I - GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1))
                        Next
                        CVDBModify = Nothing
                    Next
                End If

                If selectedTab = dbObjectTypeEnum.dbJcts Then
                    ' Junction rows rebuild from the grid header names in row 1 of each checked
                    ' column, for the junction and then for each dependent.
                    Dim JCTCVDB As CJctCommon = JctObj(GRD_DBAssignments.RowData(row))

                    JCTCVDB.ClearAllCostDBs()
                    For I = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                        If GRD_DBAssignments.GetCellCheck(row, I) = 1 Then JCTCVDB.AddCostDB(GRD_DBAssignments.TextMatrix(1, I))
                    Next
                    JCTCVDB = Nothing
                    For Each dbModifyIndex In dbModifyIndices
                        Dim JCTDBModfiy As CJctCommon = JctObj(dbModifyIndex)
                        JCTDBModfiy.ClearAllCostDBs()
                        For I = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                            If GRD_DBAssignments.GetCellCheck(row, I) = 1 Then JCTDBModfiy.AddCostDB(GRD_DBAssignments.TextMatrix(1, I))
                        Next
                        JCTDBModfiy = Nothing
                    Next
                End If
            ' Energy database assignments apply only on the pumps tab; on other tabs this case
            ' changes nothing but still reaches the save flag. Every clear and add call in the
            ' energy cases passes True, while the cost database cases omit it.
            Case dbChangeType.dbAssignEDBAll
                If selectedTab = dbObjectTypeEnum.dbPumps Then
                    JctObj(Jcts(pipeSizeRangeIndex)).ClearAllCostDBs(True)
                    JctObj(Jcts(pipeSizeRangeIndex)).AddCostDB("%ALL%", True) 'Set Value in Model Object to "%ALL%"
                    For Each dbModifyIndex In dbModifyIndices
                        JctObj(dbModifyIndex).ClearAllCostDBs(True)
                        JctObj(dbModifyIndex).AddCostDB("%ALL%", True) 'Set Value in Model Object to "%ALL%"
                    Next
                End If

            ' The pump and each dependent are cleared and then given every name in EnergyDBs, in
            ' list order.
            Case dbChangeType.dbAssignEDBSelected
                If selectedTab = dbObjectTypeEnum.dbPumps Then
                    JctObj(Jcts(pipeSizeRangeIndex)).ClearAllCostDBs(True)
                    For Each energyDB In EnergyDBs
                        JctObj(Jcts(pipeSizeRangeIndex)).AddCostDB(energyDB, True)
                    Next
                    For Each dbModifyIndex In dbModifyIndices
                        JctObj(dbModifyIndex).ClearAllCostDBs(True)
                        For Each energyDB In EnergyDBs
                            JctObj(dbModifyIndex).AddCostDB(energyDB, True)
                        Next
                    Next
                End If

            ' The clicked energy name is appended first. If every energy box is then checked, the
            ' pump's list is replaced with %ALL%.
            Case dbChangeType.dbAssignEDBCheckSingle
                If selectedTab = dbObjectTypeEnum.dbPumps Then
                    JctObj(Jcts(pipeSizeRangeIndex)).AddCostDB(GRD_DBAssignments.TextMatrix(1, col), True)
                    Dim AllChecked As Boolean = True
                    'check for all
                    For I = (3 + CostDBs.Count + 1) To (3 + CostDBs.Count + EnergyDBs.Count)
                        If Not GRD_DBAssignments.GetCellCheck(row, I) = 1 Then AllChecked = False
                    Next
                    If AllChecked Then
                        'set to all instead
                        JctObj(Jcts(pipeSizeRangeIndex)).ClearAllCostDBs(True)
                        JctObj(Jcts(pipeSizeRangeIndex)).AddCostDB("%ALL%", True) 'Set Value in Model Object to "%ALL%"
                    End If
                    ' AllChecked was computed once from the grid, so every dependent gets the same
                    ' outcome: either %ALL% alone or the single appended name.
                    For Each dbModifyIndex In dbModifyIndices
                        If AllChecked Then
                            'set to all instead
                            JctObj(dbModifyIndex).ClearAllCostDBs(True)
                            JctObj(dbModifyIndex).AddCostDB("%ALL%", True) 'Set Value in Model Object to "%ALL%"
                        Else
                            JctObj(dbModifyIndex).AddCostDB(GRD_DBAssignments.TextMatrix(1, col), True)
                        End If
                    Next
                End If

            ' Rebuilds the energy list from the boxes still checked, using the same fixed column
            ' range as the check case and names from grid row 1.
            Case dbChangeType.dbAssignEDBUncheckSingle
                If selectedTab = dbObjectTypeEnum.dbPumps Then
                    JctObj(Jcts(pipeSizeRangeIndex)).ClearAllCostDBs(True)
                    For I = (3 + CostDBs.Count + 1) To (3 + CostDBs.Count + EnergyDBs.Count)
                        If GRD_DBAssignments.GetCellCheck(row, I) = 1 Then JctObj(Jcts(pipeSizeRangeIndex)).AddCostDB(GRD_DBAssignments.TextMatrix(1, I), True)
                    Next
                    For Each dbModifyIndex In dbModifyIndices
                        JctObj(dbModifyIndex).ClearAllCostDBs(True)
                        For I = (3 + CostDBs.Count + 1) To (3 + CostDBs.Count + EnergyDBs.Count)
                            If GRD_DBAssignments.GetCellCheck(row, I) = 1 Then JctObj(dbModifyIndex).AddCostDB(GRD_DBAssignments.TextMatrix(1, I), True)
                        Next
                    Next
                End If

            '////////////////////////////////////////////////////////////////////////Multipliers/////////////////////////////////////////////////////////////////////////////
            'Pipe Multipliers
            Case dbChangeType.dbModifyMultMaterial
                ' CSng(sEdit) throws InvalidCastException when the text is empty or not numeric,
                ' and the first such conversion happens before any object is changed in this case.
                ' Pipes and junctions find the edited object through the modify grid's row data,
                ' while pumps and CVs use Jcts at the row-derived index, where modify row 3 maps
                ' to Jcts(1).
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    PipeObj(GRD_DBModify.RowData(row)).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                    For Each dbModifyIndex In dbModifyIndices
                        PipeObj(dbModifyIndex).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                    Next
                Else
                    If selectedTab = dbObjectTypeEnum.dbJcts Then
                        JctObj(GRD_DBModify.RowData(row)).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                        Next
                    Else
                        JctObj(Jcts(pipeSizeRangeIndex)).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                        Next
                    End If
                End If

            Case dbChangeType.dbModifyMultInstallation
                ' Same routing as the material multiplier, writing the installation cost type
                ' instead.
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    PipeObj(GRD_DBModify.RowData(row)).SetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                    For Each dbModifyIndex In dbModifyIndices
                        PipeObj(dbModifyIndex).SetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                    Next
                Else
                    If selectedTab = dbObjectTypeEnum.dbJcts Then
                        JctObj(GRD_DBModify.RowData(row)).SetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).SetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                        Next
                    Else
                        JctObj(Jcts(pipeSizeRangeIndex)).SetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).SetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                        Next
                    End If
                End If

            Case dbChangeType.dbModifyMultMaintenance
                ' Same routing again, writing the maintenance cost type.
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    PipeObj(GRD_DBModify.RowData(row)).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                    For Each dbModifyIndex In dbModifyIndices
                        PipeObj(dbModifyIndex).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                    Next
                Else
                    If selectedTab = dbObjectTypeEnum.dbJcts Then
                        JctObj(GRD_DBModify.RowData(row)).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                        Next
                    Else
                        JctObj(Jcts(pipeSizeRangeIndex)).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).SetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                        Next
                    End If
                End If

            Case dbChangeType.dbModifyLosses_or_Operation
                ' Pipes write the cost type given by 0 cast to optobjCostTypeEnum, and pumps write
                ' the operation cost type. The CV and junction tabs change nothing here, while the
                ' save flag is still set.
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    PipeObj(GRD_DBModify.RowData(row)).SetCostMult(CType(0, optobjCostTypeEnum), CSng(sEdit))
                    For Each dbModifyIndex In dbModifyIndices
                        PipeObj(dbModifyIndex).SetCostMult(CType(0, optobjCostTypeEnum), CSng(sEdit))
                    Next
                Else
                    If selectedTab = dbObjectTypeEnum.dbPumps Then
                        JctObj(Jcts(pipeSizeRangeIndex)).SetCostMult(optobjCostTypeEnum.optobjCostTypeOperation, CSng(sEdit))
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).SetCostMult(optobjCostTypeEnum.optobjCostTypeOperation, CSng(sEdit))
                        Next
                    End If
                End If

            '////////////////////////////////////////////////////////////////////////TimeFrame/////////////////////////////////////////////////////////////////////////////
            Case dbChangeType.dbModifyServiceStart
                ' Service start is assigned straight from the sEdit text. Under Option Strict Off,
                ' any conversion to the property's type happens at run time.
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    PipeObj(GRD_DBModify.RowData(row)).ServiceStart = sEdit
                    For Each dbModifyIndex In dbModifyIndices
                        PipeObj(dbModifyIndex).ServiceStart = sEdit
                    Next
                Else
                    If selectedTab = dbObjectTypeEnum.dbJcts Then
                        JctObj(GRD_DBModify.RowData(row)).ServiceStart = sEdit
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).ServiceStart = sEdit
                        Next
                    Else
                        JctObj(Jcts(pipeSizeRangeIndex)).ServiceStart = sEdit
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).ServiceStart = sEdit
                        Next
                    End If
                End If

            Case dbChangeType.dbModifyServiceEnd
                ' Mirrors the service start case, writing the end value on the edited object and
                ' every dependent.
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    PipeObj(GRD_DBModify.RowData(row)).ServiceEnd = sEdit
                    For Each dbModifyIndex In dbModifyIndices
                        PipeObj(dbModifyIndex).ServiceEnd = sEdit
                    Next
                Else
                    If selectedTab = dbObjectTypeEnum.dbJcts Then
                        JctObj(GRD_DBModify.RowData(row)).ServiceEnd = sEdit
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).ServiceEnd = sEdit
                        Next
                    Else
                        JctObj(Jcts(pipeSizeRangeIndex)).ServiceEnd = sEdit
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).ServiceEnd = sEdit
                        Next
                    End If
                End If

            Case dbChangeType.dbModifyServiceBoth
                ' Start and end both receive the same sEdit value, on the edited object and on
                ' every dependent.
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    PipeObj(GRD_DBModify.RowData(row)).ServiceStart = sEdit
                    PipeObj(GRD_DBModify.RowData(row)).ServiceEnd = sEdit
                    For Each dbModifyIndex In dbModifyIndices
                        PipeObj(dbModifyIndex).ServiceStart = sEdit
                        PipeObj(dbModifyIndex).ServiceEnd = sEdit
                    Next
                Else
                    If selectedTab = dbObjectTypeEnum.dbJcts Then
                        JctObj(GRD_DBModify.RowData(row)).ServiceStart = sEdit
                        JctObj(GRD_DBModify.RowData(row)).ServiceEnd = sEdit
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).ServiceStart = sEdit
                            JctObj(dbModifyIndex).ServiceEnd = sEdit
                        Next
                    Else
                        JctObj(Jcts(pipeSizeRangeIndex)).ServiceStart = sEdit
                        JctObj(Jcts(pipeSizeRangeIndex)).ServiceEnd = sEdit
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).ServiceStart = sEdit
                            JctObj(dbModifyIndex).ServiceEnd = sEdit
                        Next
                    End If
                End If

            Case dbChangeType.dbModifyServiceFull
                ' Writes -9999 to both start and end on the edited object and on each dependent.
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    PipeObj(GRD_DBModify.RowData(row)).ServiceStart = -9999
                    PipeObj(GRD_DBModify.RowData(row)).ServiceEnd = -9999
                    For Each dbModifyIndex In dbModifyIndices
                        PipeObj(dbModifyIndex).ServiceStart = -9999
                        PipeObj(dbModifyIndex).ServiceEnd = -9999
                    Next
                Else
                    If selectedTab = dbObjectTypeEnum.dbJcts Then
                        JctObj(GRD_DBModify.RowData(row)).ServiceStart = -9999
                        JctObj(GRD_DBModify.RowData(row)).ServiceEnd = -9999
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).ServiceStart = -9999
                            JctObj(dbModifyIndex).ServiceEnd = -9999
                        Next
                    Else
                        JctObj(Jcts(pipeSizeRangeIndex)).ServiceStart = -9999
                        JctObj(Jcts(pipeSizeRangeIndex)).ServiceEnd = -9999
                        For Each dbModifyIndex In dbModifyIndices
                            JctObj(dbModifyIndex).ServiceStart = -9999
                            JctObj(dbModifyIndex).ServiceEnd = -9999
                        Next
                    End If
                End If

            ' No model change is made for a partial service edit, yet execution still continues to
            ' the save flag below.
            Case dbChangeType.dbModifyServicePartial

            Case Else
                ' Unlisted change types leave before the save flag, so they never mark the model
                ' as changed.
                Exit Sub
        End Select


        ' Reached by every listed change type, including ones that changed nothing for the current
        ' tab, so any handled edit flags the model for saving.
        FORMSizingPanel.SetModelSaveFlag()
    End Sub
#End Region
End Class
