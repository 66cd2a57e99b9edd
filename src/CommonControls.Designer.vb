Imports DevExpress.XtraCharts

Partial Module CommonControls
    Friend Sub FormatGraphVisualsBestFit(ByRef GraphObject As RENVEVIAGraph,
                                         AlwaysShowZeroLevel As Boolean,
                                         MinXValue As Double,
                                         MaxXValue As Double,
                                         MinYValue As Double,
                                         MaxYValue As Double,
                                         Optional MinY2Value As Double = Double.NaN,
                                         Optional MaxY2Value As Double = Double.NaN,
                                         Optional MaxNumTicks As Integer = 10)
        FormatGraphVisuals(GraphObject, False, AlwaysShowZeroLevel)
        GraphObject.AxisX.WholeRange.Auto = False
        GraphObject.AxisY.WholeRange.Auto = False
        GraphObject.AxisY2.WholeRange.Auto = False

        If Not Double.IsNaN(MinXValue) And Not Double.IsNaN(MaxXValue) Then
            GraphObject.AxisX.WholeRange.AutoSideMargins = False
            GraphObject.AxisX.WholeRange.SideMarginsValue = 0
            Dim XScale As New NiceScale(MinXValue, MaxXValue, MaxNumTicks)
            GraphObject.AxisX.WholeRange.MinValue = XScale.GetNiceMin
            GraphObject.AxisX.WholeRange.MaxValue = XScale.GetNiceMax
            GraphObject.AxisX.NumericScaleOptions.GridSpacing = XScale.GetTickSpacing
            GraphObject.AxisX.NumericScaleOptions.GridAlignment = NumericGridAlignment.Ones
        End If
        If Not Double.IsNaN(MinYValue) And Not Double.IsNaN(MaxYValue) Then
            GraphObject.AxisY.WholeRange.AutoSideMargins = False
            GraphObject.AxisY.WholeRange.SideMarginsValue = 0
            Dim YScale As New NiceScale(MinYValue, MaxYValue, MaxNumTicks)
            GraphObject.AxisY.WholeRange.MinValue = YScale.GetNiceMin
            GraphObject.AxisY.WholeRange.MaxValue = YScale.GetNiceMax
            GraphObject.AxisY.NumericScaleOptions.GridSpacing = YScale.GetTickSpacing
            GraphObject.AxisY.NumericScaleOptions.GridAlignment = NumericGridAlignment.Ones
        End If
        If Not Double.IsNaN(MinY2Value) And Not Double.IsNaN(MaxY2Value) Then
            GraphObject.AxisY2.WholeRange.AutoSideMargins = False
            GraphObject.AxisY2.WholeRange.SideMarginsValue = 0
            Dim Y2Scale As New NiceScale(MinY2Value, MaxY2Value, MaxNumTicks)
            GraphObject.AxisY2.WholeRange.MinValue = Y2Scale.GetNiceMin
            GraphObject.AxisY2.WholeRange.MaxValue = Y2Scale.GetNiceMax
            GraphObject.AxisY2.NumericScaleOptions.GridSpacing = Y2Scale.GetTickSpacing
            GraphObject.AxisY2.NumericScaleOptions.GridAlignment = NumericGridAlignment.Ones
        End If
    End Sub

    Friend Sub QuickGraphAxisChangedEvent(sender As Object, e As AxisScaleChangedEventArgs)
        Dim GridSpacingString As String = CStr(e.GridSpacingChange.NewValue)
        If GridSpacingString.Contains(GlobalMod.DecimalSymbol) Then
            GridSpacingString = GridSpacingString.Substring(GridSpacingString.IndexOf(GlobalMod.DecimalSymbol) + 1)
            If GridSpacingString.Length > 3 Then
                GridSpacingString = GridSpacingString.Substring(0, 3)
            End If
        End If
        Dim DecimalFraction As Double = CDbl(GridSpacingString)
        Dim NewMinorValue As Boolean
        If DecimalFraction = 20.0 Then
            NewMinorValue = True
        End If
        Const MaxNumOfTicks As Integer = 5 'not including zeros; each space in the current scale
        Dim ListOfAcceptableTickSizes As New List(Of Double) From {1, 5, 10}
        Dim OutputFindNumberSolution As KeyValuePair(Of Boolean, Double) = FindNumberOfTicks(DecimalFraction, MaxNumOfTicks, ListOfAcceptableTickSizes)
        If OutputFindNumberSolution.Key Then
            e.Axis.MinorCount = CInt(OutputFindNumberSolution.Value)
        Else
            If e.GridSpacingChange.NewValue > 1 And e.GridSpacingChange.NewValue <= 100.0 Then
                e.Axis.MinorCount = CInt(e.GridSpacingChange.NewValue - 1)
            Else
                e.Axis.MinorCount = 1
            End If
        End If
    End Sub

    Private Function FindNumberOfTicks(WholeValueNoDecimal As Double,
                                           MaxNumberOfTicksAllowed As Integer,
                                           ListOfAcceptableSpacingMultiples As List(Of Double)) As KeyValuePair(Of Boolean, Double)
        If MaxNumberOfTicksAllowed = 1 Then
            Return New KeyValuePair(Of Boolean, Double)(True, 1)
        End If
        Dim TicksSolution As New KeyValuePair(Of Boolean, Double)(False, 0)
        ListOfAcceptableSpacingMultiples.Sort()
        ListOfAcceptableSpacingMultiples.Reverse() 'want the highest ones first to exit when first found
        For NumIntervals As Integer = MaxNumberOfTicksAllowed To 2 Step -1 'not including 1
            'make sure number divides by NumIntervals
            Dim IntervalWholeFound As Boolean = False
            If WholeValueNoDecimal Mod NumIntervals = 0 Then IntervalWholeFound = True
            If Not IntervalWholeFound Then Continue For
            'make sure the new spacing divides into the list of acceptable spacing multiples.
            Dim UpdatedSpacingSplit As Double = WholeValueNoDecimal / NumIntervals
            For Each Spacing As Integer In ListOfAcceptableSpacingMultiples
                Dim NewValue As Double = UpdatedSpacingSplit
                Dim FoundExitApart As Boolean = False
                If Not Spacing = 1 Then
                    Do 'make sure number is the same or can be divided to get to the current ListOfAcceptableSpacingMultiples by the same value.
                        If NewValue <> 0 AndAlso NewValue <> Spacing AndAlso NewValue Mod Spacing = 0 Then
                            NewValue /= Spacing 'baically we want it to be able to divide down to our input numbers. i.e. divides by 5 then must get to 1 or 5
                        Else
                            FoundExitApart = True
                        End If
                    Loop Until FoundExitApart
                End If
                If ListOfAcceptableSpacingMultiples.Contains(NewValue) Then
                    If NumIntervals - 1 > TicksSolution.Value Then 'deliberately not including equals so will choose the highest one that is found first
                        TicksSolution = New KeyValuePair(Of Boolean, Double)(True, NumIntervals - 1)
                    End If
                End If
            Next
        Next
        Return TicksSolution
    End Function

    Friend Sub RemoveTabFromTabStrip(ByRef LocalTab As RENVEVIATabControl, ByRef LocalKey As String)
        Try
            Dim CurrentTabPage As RENVEVIATabPage = LocalTab.TabPageFromKey(LocalKey)
            If CurrentTabPage IsNot Nothing Then
                LocalTab.TabPages.Remove(CType(CurrentTabPage, DevExpress.XtraTab.XtraTabPage))
            End If
        Catch
            'dont care if we try to remove one already deleted.
        End Try
        'DO NOT DELETE next line, this needs to be outside the try!!!
        Err.Clear()
    End Sub

    Friend Sub RemoveTabFromTabStrip(ByRef LocalTab As TabControl, ByRef LocalKey As String)
        With LocalTab
            For iCtr As Integer = 0 To .TabPages.Count - 1
                If .TabPages(iCtr).Name = LocalKey Then
                    .TabPages.Remove(.TabPages(iCtr))
                    Exit For
                End If
            Next iCtr
        End With
        'DO NOT DELETE next line, this needs to be outside the try!!!
        Err.Clear()
    End Sub

    Friend Sub ReplaceTextInGrid(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef OldText As String, ByRef NewText As String)
        With Grid1
            For iRow As Integer = 1 To .Rows - 1
                For iCol As Integer = 1 To .Cols - 1
                    If .TextMatrix(iRow, iCol) = OldText Then
                        .TextMatrix(iRow, iCol) = NewText
                    End If
                Next iCol
            Next iRow
        End With
    End Sub

    Friend Function GridRowForY(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Y As Single) As Integer
        With Grid1
            Dim RowBottom As Single = .RowHeight(0)
            If .TopRow < 0 Then
                'this is the header
                Return 0
            End If
            For iRow As Integer = .TopRow - 1 To .Rows - 1
                If Y <= RowBottom Then
                    If iRow < .Rows Then
                        Return iRow
                    Else
                        Return 0
                    End If
                Else
                    RowBottom += .RowHeight(iRow)
                End If
            Next
        End With
        'error nothing found
        Return 0
    End Function

    Friend Function GridColForX(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef X As Single) As Integer
        With Grid1
            Dim ColRight As Single = .ColWidth(0)
            For iCol As Integer = .LeftCol - 1 To .Cols - 1
                If X <= ColRight Then
                    If iCol < .Cols Then
                        Return iCol
                    Else
                        Return 0
                    End If
                Else
                    ColRight += .ColWidth(iCol)
                End If
            Next
        End With
        'error nothing found
        Return 0
    End Function

    Friend Function SaveCheckedItemsInList(ByRef ListLocal As AFTCheckedListBox) As List(Of AFTListItem)
        Dim CheckedItemsHeldInList As New List(Of AFTListItem)
        For Each Item As AFTListItem In ListLocal.CheckedItems
            CheckedItemsHeldInList.Add(New AFTListItem(Item.Name, Item.Value))
        Next
        Return CheckedItemsHeldInList
    End Function

    Friend Sub SaveItemsInListToArray(ByRef ListLocal As AFTCheckedListBox, ByRef ItemArray() As Integer, Optional ByRef SetUnselectedToNegative As Boolean = True)
        With ListLocal
            If .AFTList.Count = 0 Then
                ItemArray = Nothing
            Else
                If .SelectionMode = SelectionMode.None And .SelectionMode = SelectionMode.One Then
                    SetUnselectedToNegative = False
                End If
                ReDim ItemArray(.AFTList.Count - 1)
                For iCtr As Integer = 0 To .AFTList.Count - 1
                    ItemArray(iCtr) = ListLocal.AFTList(iCtr).Value
                    If SetUnselectedToNegative Then
                        If .GetItemChecked(iCtr) = False Then
                            ItemArray(iCtr) = -ItemArray(iCtr)
                        End If
                    End If
                Next iCtr
            End If
        End With
    End Sub

    Friend Function GridRowForObjIndex(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ObjIndex As Integer, Optional ByRef StartRow As Integer = 1) As Integer
        GridRowForObjIndex = -1
        With Grid1
            For iRow As Integer = StartRow To .Rows - 1
                If .RowData(iRow) = ObjIndex Then
                    GridRowForObjIndex = iRow
                    Exit For
                End If
            Next
        End With
    End Function

    Friend Sub HighlightCurrentNode(ByRef ActiveTreeView As TreeView, ByRef CurrentKey As String)
        If EXE_Mode Then On Error Resume Next
        If CurrentKey = "None" Then Exit Sub
        ActiveTreeView.SelectedNode = FindTreeNodeByNameKey(ActiveTreeView, CurrentKey)
        ExpandTreeView(True, ActiveTreeView)
        With ActiveTreeView
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub

    Friend Function FindTreeNodeByNameKey(ByVal LocalTreeView As TreeView, ByVal TargetNodeNameKey As String) As TreeNode
        Dim RelevantNodeFound As TreeNode
        'search root nodes
        For Each RootNode As TreeNode In LocalTreeView.Nodes
            RelevantNodeFound = FindTreeNodeByNameKey_Recursive(TargetNodeNameKey, RootNode)
            If RelevantNodeFound IsNot Nothing Then
                Exit For
            End If
        Next
        Return RelevantNodeFound
    End Function

    Private Function FindTreeNodeByNameKey_Recursive(ByVal TargetNodeNameKey As String, ByVal RootNode As TreeNode) As TreeNode
        If RootNode.Name = TargetNodeNameKey Then
            Return RootNode
        End If
        For Each CurrentNode As TreeNode In RootNode.Nodes
            If CurrentNode.Name = TargetNodeNameKey Then
                Return CurrentNode
            Else
                Dim FoundNodeAtThisLevel As TreeNode = FindTreeNodeByNameKey_Recursive(TargetNodeNameKey, CurrentNode)

                If FoundNodeAtThisLevel Is Nothing Then
                    'keep searching same level
                Else
                    Return FoundNodeAtThisLevel
                End If
            End If
        Next
    End Function

    Friend Function FindTreeNodeByText(ByVal LocalTreeView As TreeView, ByVal TargetNodeText As String) As TreeNode
        Dim RelevantNodeFound As TreeNode
        'search root nodes
        For Each RootNode As TreeNode In LocalTreeView.Nodes
            RelevantNodeFound = FindTreeNodeByText_Recursive(TargetNodeText, RootNode)
            If RelevantNodeFound IsNot Nothing Then
                Exit For
            End If
        Next
        Return RelevantNodeFound
    End Function

    Private Function FindTreeNodeByText_Recursive(ByVal TargetNodeText As String, ByVal RootNode As TreeNode) As TreeNode
        If RootNode.Text = TargetNodeText Then
            Return RootNode
        End If
        For Each CurrentNode As TreeNode In RootNode.Nodes
            If CurrentNode.Text = TargetNodeText Then
                Return CurrentNode
            Else
                Dim FoundNodeAtThisLevel As TreeNode = FindTreeNodeByText_Recursive(TargetNodeText, CurrentNode)
                If FoundNodeAtThisLevel Is Nothing Then
                    'keep searching same level
                Else
                    Return FoundNodeAtThisLevel
                End If
            End If
        Next
    End Function

    Friend Function FindTreeNodebyTag(ByVal LocalTreeView As TreeView, ByVal targettag As Integer, Optional ByVal PartialMatch As Boolean = False) As TreeNode
        Dim RelevantNodeFound As TreeNode
        'search root nodes
        For Each RootNode As TreeNode In LocalTreeView.Nodes
            RelevantNodeFound = FindTreeNodebyTag_Recursive(targettag, RootNode, PartialMatch)
            If RelevantNodeFound IsNot Nothing Then
                Exit For
            End If
        Next
        Return RelevantNodeFound
    End Function

    Friend Function FindTreeNodebyTag(ByVal LocalTreeView As TreeView, ByVal targettag As String, Optional ByVal PartialMatch As Boolean = False) As TreeNode
        Dim RelevantNodeFound As TreeNode
        'search root nodes
        For Each RootNode As TreeNode In LocalTreeView.Nodes
            RelevantNodeFound = FindTreeNodebyTag_Recursive(targettag, RootNode, PartialMatch)
            If RelevantNodeFound IsNot Nothing Then
                Exit For
            End If
        Next
        Return RelevantNodeFound
    End Function

    Private Function FindTreeNodebyTag_Recursive(ByVal TargetTag As Integer, ByVal RootNode As TreeNode, Optional ByVal PartialMatch As Boolean = False) As TreeNode
        If RootNode.Tag = TargetTag Then
            Return RootNode
        End If
        For Each CurrentNode As TreeNode In RootNode.Nodes
            If CurrentNode.Tag = TargetTag Then
                Return CurrentNode
            Else
                Dim PartialMatchFound As Boolean = PartialMatch AndAlso CurrentNode.Tag IsNot Nothing AndAlso CurrentNode.Tag.ToString.Contains(CStr(TargetTag))
                If PartialMatchFound Then
                    Return CurrentNode
                End If
                Dim FoundNodeAtThisLevel As TreeNode = FindTreeNodebyTag_Recursive(TargetTag, CurrentNode, PartialMatch)
                If FoundNodeAtThisLevel Is Nothing Then
                    'keep searching same level
                Else
                    Return FoundNodeAtThisLevel
                End If
            End If
        Next
    End Function

    Private Function FindTreeNodebyTag_Recursive(ByVal TargetTag As String, ByVal RootNode As TreeNode, Optional ByVal PartialMatch As Boolean = False) As TreeNode
        If RootNode.Tag = TargetTag Then
            Return RootNode
        End If
        For Each CurrentNode As TreeNode In RootNode.Nodes
            If CurrentNode.Tag = TargetTag Then
                Return CurrentNode
            Else
                Dim PartialMatchFound As Boolean = PartialMatch AndAlso CurrentNode.Tag IsNot Nothing AndAlso CurrentNode.Tag.ToString.Contains(CStr(TargetTag))
                If PartialMatchFound Then
                    Return CurrentNode
                End If
                Dim FoundNodeAtThisLevel As TreeNode = FindTreeNodebyTag_Recursive(TargetTag, CurrentNode, PartialMatch)
                If FoundNodeAtThisLevel Is Nothing Then
                    'keep searching same level
                Else
                    Return FoundNodeAtThisLevel
                End If
            End If
        Next

    End Function

    Friend Sub HideAllControlsinFrame(ByRef SourceForm As Control, ByRef SourceContainer As Control)
        'changed CTLs to control type so it works!!!!

        For Each iCtl As Control In SourceContainer.Controls
            iCtl.Visible = False
        Next
        Exit Sub

    End Sub

    Private Sub ProcessGridOutlineLevel(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef CheckType As Integer, ByRef CheckColumn As Integer, ByRef MyCurrentRow As Integer, ByRef CheckString As String, ByRef CheckLong As Integer, ByRef AtLeastOneUsed As Boolean, ByRef FavoriteCol As Integer)
        Dim ObjectionalLevelHeaderRow As Integer
        Dim ItemUsed As usedflagEnum
        Dim LastIterationAtLeastOneUsed As Boolean
        Dim ThisOutlineLevel As Integer
        Dim DeleteHeader As Boolean
        Dim LastRowIteration As Integer

        With LocalGrid
            If MyCurrentRow > .Rows Then
            Else
                ObjectionalLevelHeaderRow = 0
                ThisOutlineLevel = .RowOutlineLevel(MyCurrentRow)
                .IsCollapsed(MyCurrentRow) = False
                Do While True
                    If .RowOutlineLevel(MyCurrentRow) = ThisOutlineLevel Then
                        'this is for one of our objects
                        LastRowIteration = MyCurrentRow
                        ItemUsed = usedflagEnum.usedflagNotValid
                        CheckGridRowUsed(LocalGrid, CheckType, CheckColumn, MyCurrentRow, CheckString, CheckLong, FavoriteCol, ItemUsed)
                        If ItemUsed = usedflagEnum.usedflagNo Then
                            .RowHidden(MyCurrentRow) = True
                            LastIterationAtLeastOneUsed = False
                        ElseIf ItemUsed = usedflagEnum.usedflagYes Then
                            'in Addloss, if this level row is used then dont delete the outer header row either, 08/23/10
                            AtLeastOneUsed = True
                            LastIterationAtLeastOneUsed = True
                            'this addition below was added 11/08/10 for ID 1510
                            .RowHidden(MyCurrentRow) = False
                        ElseIf ItemUsed = usedflagEnum.usedflagOtherHeader Then
                            'this sub is also used by addloss where the source for the substream rather than the object index defines if it is used.
                            If ThisOutlineLevel = 1 And CheckType = 3 Then
                                LastIterationAtLeastOneUsed = True
                            Else
                                LastIterationAtLeastOneUsed = False
                            End If
                        Else
                            LastIterationAtLeastOneUsed = False
                        End If
                        If ObjectionalLevelHeaderRow = 0 Then
                            'first item
                            ObjectionalLevelHeaderRow = MyCurrentRow
                            DeleteHeader = False
                        End If
                        MyCurrentRow += 1
                    ElseIf .RowOutlineLevel(MyCurrentRow) > ThisOutlineLevel Then
                        'goto next inner level
                        ProcessGridOutlineLevel(LocalGrid, CheckType, CheckColumn, MyCurrentRow, CheckString, CheckLong, DeleteHeader, FavoriteCol)
                        'if dont delete header from inner level or this level then collapse and dont delete just collapse and hide.
                        If DeleteHeader = False And LastIterationAtLeastOneUsed = False Then
                            .IsCollapsed(ObjectionalLevelHeaderRow) = True
                            'addloss INTEGRATION_ID = 1510
                            If ThisOutlineLevel <> 1 Then .RowHidden(ObjectionalLevelHeaderRow) = True
                        Else
                            AtLeastOneUsed = True
                            .IsCollapsed(ObjectionalLevelHeaderRow) = False
                            'the below is part of addloss integration change 11/08/10 for ID 1510.
                            If LastIterationAtLeastOneUsed = False Then
                                .RowHidden(ObjectionalLevelHeaderRow) = False
                            End If
                        End If
                        'reset marker for next header
                        If MyCurrentRow <= .Rows - 1 Then
                            If .RowOutlineLevel(MyCurrentRow) = ThisOutlineLevel Then
                                ObjectionalLevelHeaderRow = 0
                            End If
                        End If
                    ElseIf .RowOutlineLevel(MyCurrentRow) < ThisOutlineLevel Then
                        Exit Do
                    End If
                    If MyCurrentRow > .Rows - 1 Then Exit Do
                Loop
            End If
        End With
    End Sub

    Friend Sub RemoveUnusedColumns(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByRef CheckDataValue As Object = 0)
        If EXE_Mode Then On Error Resume Next
        Dim TotColsDeleted As Integer = 0
        With Grid1
            For counter As Integer = .Cols - 1 To 0 Step -1
                If .ColData(counter) = CheckDataValue Then
                    TotColsDeleted += 1
                    .ColPosition(counter) = .Cols - 1
                End If
            Next counter
            If TotColsDeleted > 0 Then
                .Cols -= TotColsDeleted
            End If
        End With
    End Sub


    Private Sub CheckGridRowUsed(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef CheckType As Integer, ByRef CheckColumn As Integer, ByRef CheckRow As Integer, ByRef CheckString As String, ByRef CheckLong As Integer, ByRef FavoriteCol As Integer, ByRef ItemUsed As usedflagEnum)
        With LocalGrid
            'check if funciton called with string on column heading to check or true if col<0 and just checking 
            Select Case CheckType
                Case 1 'checkbox
                    If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CheckRow, CheckColumn) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                        ItemUsed = usedflagEnum.usedflagYes
                    Else
                        ItemUsed = usedflagEnum.usedflagNo
                    End If
                Case 2 'value in grid
                    If .RowData(CheckRow).Substring(0, CheckLong) = CheckString Or CheckString = "" Then
                        Dim CheckValueStringLocal As String = .TextMatrix(CheckRow, CheckColumn)
                        Dim RetAmount As Integer = CInteger(CheckValueStringLocal, False)
                        If RetAmount > 0 Then
                            ItemUsed = usedflagEnum.usedflagYes
                        Else
                            ItemUsed = usedflagEnum.usedflagNo
                        End If
                    End If
                Case 3 'special for Add Loss  **********************************************
                    Dim SrceLetter As String
                    SrceLetter = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CheckRow, CheckColumn))
                    If SrceLetter = COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceNotUsed) Then
                        ItemUsed = usedflagEnum.usedflagOtherHeader
                    ElseIf CheckString.IndexOf(SrceLetter) >= 0 Then
                        ItemUsed = usedflagEnum.usedflagYes
                    Else
                        ItemUsed = usedflagEnum.usedflagNo
                    End If
            End Select
            If FavoriteCol >= 0 Then
                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CheckRow, FavoriteCol) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked And ItemUsed = usedflagEnum.usedflagYes Then
                    ItemUsed = usedflagEnum.usedflagNo
                End If
            End If
        End With
    End Sub

End Module
