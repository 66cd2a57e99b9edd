' Finds the grid rows that depend on an edited row of the global edit grid, returning one
' dependent per call. Rows are identified by the item ID stored in each row's RowData.
' GetIndexForGridItem turns an item ID into a row number by scanning the grid, and gives 0 when
' the ID is absent. GetGlobalEditGridDependents picks a chain from the independent row, then uses
' StartIndex, the row it returned last, to choose the next row in that chain. A StartIndex of 0
' starts the chain, and a returned 0 means no further dependent.
Partial Friend Class CPipe

#Region "Methods"

#Region "Edit Global Input"
    Friend Function GetGlobalEditGridDependents(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef IndependentIndex As Integer, ByRef StartIndex As Integer) As Integer

        'returns the Index of a Dependent Item in the Grid connected to the 
        'dependency map in the Controller that controls the Global Edit Grid
        'startindex is used when there are multiple dependents that relate to an
        'indpendent variable

        Select Case IndependentIndex
            ' Case expressions are evaluated in order, and an absent item evaluates to 0. So when
            ' an item listed here is missing, an IndependentIndex of 0 lands in this branch.
            Case GetIndexForGridItem(GEGrid, 4), GetIndexForGridItem(GEGrid, 9), GetIndexForGridItem(GEGrid, 8)
                ' Passing each returned row back in as StartIndex steps through items 4, 5, 6, 8
                ' and 9, then through the optional items. When several items are absent they all
                ' evaluate to 0, and a StartIndex of 0 matches Case 0 first.
                Select Case StartIndex
                    Case 0
                        Return GetIndexForGridItem(GEGrid, 4)
                    Case GetIndexForGridItem(GEGrid, 4)
                        Return GetIndexForGridItem(GEGrid, 5)
                    Case GetIndexForGridItem(GEGrid, 5)
                        Return GetIndexForGridItem(GEGrid, 6)
                    Case GetIndexForGridItem(GEGrid, 6)
                        Return GetIndexForGridItem(GEGrid, 8)
                    Case GetIndexForGridItem(GEGrid, 8)
                        Return GetIndexForGridItem(GEGrid, 9)
                    Case GetIndexForGridItem(GEGrid, 9)
                        Dim Index As Integer = GetIndexForGridItem(GEGrid, 55)
                        ' Skips absent optional items and returns the first present one, checking
                        ' 55, 56, 57, 58, 59, 66 and 67 in that order. For example, if 55 and 56
                        ' are missing and 57 is at row 30, this returns 30. If none are present,
                        ' the result is 0 and the chain stops.
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 56)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 57)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 58)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 59)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 66)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 67)
                        Return Index
                    Case GetIndexForGridItem(GEGrid, 55)
                        Dim Index As Integer = GetIndexForGridItem(GEGrid, 56)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 57)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 58)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 59)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 66)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 67)
                        Return Index
                    Case GetIndexForGridItem(GEGrid, 56)
                        Dim Index As Integer = GetIndexForGridItem(GEGrid, 57)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 58)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 59)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 66)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 67)
                        Return Index
                    Case GetIndexForGridItem(GEGrid, 57)
                        Dim Index As Integer = GetIndexForGridItem(GEGrid, 58)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 59)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 66)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 67)
                        Return Index
                    Case GetIndexForGridItem(GEGrid, 58)
                        Dim Index As Integer = GetIndexForGridItem(GEGrid, 59)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 66)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 67)
                        Return Index
                    Case GetIndexForGridItem(GEGrid, 59)
                        Dim Index As Integer = GetIndexForGridItem(GEGrid, 66)
                        If Index = 0 Then Index = GetIndexForGridItem(GEGrid, 67)
                        Return Index
                    Case GetIndexForGridItem(GEGrid, 66)
                        Dim Index As Integer = GetIndexForGridItem(GEGrid, 67)
                        Return Index
                    Case Else : Return 0
                End Select

            ' For items 66 and 67 the chain is shorter: 4, then 8, then 66, then 67. A StartIndex
            ' not listed here falls out of the Select, and the function returns its default of 0.
            Case GetIndexForGridItem(GEGrid, 66), GetIndexForGridItem(GEGrid, 67)
                Select Case StartIndex
                    Case 0
                        Return GetIndexForGridItem(GEGrid, 4)
                    Case GetIndexForGridItem(GEGrid, 4)
                        Return GetIndexForGridItem(GEGrid, 8)
                    Case GetIndexForGridItem(GEGrid, 8)
                        Return GetIndexForGridItem(GEGrid, 66)
                    Case GetIndexForGridItem(GEGrid, 66)
                        Return GetIndexForGridItem(GEGrid, 67)
                End Select

            Case GetIndexForGridItem(GEGrid, 142), GetIndexForGridItem(GEGrid, 141), GetIndexForGridItem(GEGrid, 143)
                Select Case StartIndex
                    Case 0
                        Return GetIndexForGridItem(GEGrid, 25)
                    ' A StartIndex of exactly 13 is compared as a literal, not looked up by item.
                    Case 13
                        ' Returns the row five below item 70. For example, if item 70 is at row
                        ' 20, this returns 25.
                        Return GetIndexForGridItem(GEGrid, 70) + 5
                    Case GetIndexForGridItem(GEGrid, 25)
                        ' Only item 141 continues past item 25. For items 142 and 143 this path
                        ' returns the default 0.
                        If IndependentIndex = GetIndexForGridItem(GEGrid, 141) Then
                            Return GetIndexForGridItem(GEGrid, 70) + 5
                        End If
                End Select

            Case Else
                Select Case StartIndex
                    Case 0
                        With GEGrid
                            'Select Case HTCorrelation to return possible dependents
                            Select Case .get_RowData(IndependentIndex)
                                ' These heat-trace items depend on item 25 only when some row in
                                ' the grid carries the HT model item.
                                Case pipelistItems.pipelistHTResistance, pipelistItems.pipelistAmbTemp, pipelistItems.pipelistSysPropU, pipelistItems.pipelistHTArea, pipelistItems.pipelistHeatFlux, pipelistItems.pipelistHeatTrace
                                    For J As Integer = 0 To .Rows - 1
                                        ' The loop does not stop at the first match. Any match
                                        ' sets the same return value, so the result is unchanged.
                                        If .get_RowData(J) = pipelistItems.pipelistHTModel Then
                                            GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 25)
                                        End If
                                    Next
                            End Select
                        End With
                    Case Else
                        ' Resets the caller's StartIndex through ByRef and returns 0, so the chain
                        ' for this row ends after its single dependent.
                        StartIndex = 0
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Does a linear scan and returns the first row whose RowData equals ItemID. With no match the
    ''' function ends without Return and yields 0, which looks the same as a match at row 0. Each
    ''' call scans every row, and the Select cases above make many such calls.
    ''' </summary>
    Private Function GetIndexForGridItem(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ItemID As Integer) As Integer

        With GEGrid
            For ItemNum As Integer = 0 To .Rows - 1
                If .get_RowData(ItemNum) = ItemID Then
                    Return ItemNum
                End If
            Next
        End With

    End Function
#End Region

#End Region

End Class
