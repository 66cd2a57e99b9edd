' Orders the rows of the sizing and cost assignment grid and places the controls drawn over it.
' GetSortedObjectList builds an array of pipe or junction indices from the active object type,
' sort type and direction, using the workspace's common-size groups. The ordering starts at slot
' 1, and slot 0 is not part of it. PlaceSortIcon puts the sort chevron in the header cell that
' matches the current sort and records that sort as the previous one. ShowHidePlaceButtons sizes
' and shows the button holder from grid column edges, then calls SetButtonLocations to line each
' assignment button up under its grid column. ClearGridSelections resets the selection flag of
' every row and restyles each row.
Imports C1.Win.C1FlexGrid.Classic
Partial Class SizingCostAssignmentsUC
    Inherits UserControl

#Region "Sort Icon controls"
    ''' <summary>
    ''' Returns object indices in display order from slot 1. TempInt is passed by reference into the
    ''' fill routines, so whatever the last fill call of the chosen branch writes to it reaches the
    ''' caller. The result depends on ActiveSizeCostObjType, sortType, SortAscending, SortColumn and
    ''' sortedGroup. Pipe sorts also read WkspGroups and use only common-size groups, except for the
    ''' named group in the single-group sort.
    ''' </summary>
    Private Function GetSortedObjectList(ByRef TempInt As Integer) As Integer()

        ' Sized for junctions. The pipe branch and the junction branch re-dimension it before
        ' filling.
        Dim returnValue(MaxJctIndex) As Integer
        Dim TempArray() As Integer

        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                Const InitialRemovalValue As Integer = -1
                ReDim returnValue(MaxPipeIndex)
                If sortType = sortTypeEnum.sortTypeNumber Then
                    If SortAscending = True Then
                        ' Ascending number order is the fill routine's own order, written straight
                        ' into the result.
                        FillPipeArray(ObjSelectEnum.ObjSelectAll, returnValue, TempInt, True, InitialRemovalValue)
                    Else
                        ReDim TempArray(MaxPipeIndex)
                        FillPipeArray(ObjSelectEnum.ObjSelectAll, TempArray, TempInt, True, InitialRemovalValue)
                        ' Descending maps TempArray(i) to slot Length - i. With MaxPipeIndex 3
                        ' (length 4), slots 1, 2 and 3 receive TempArray 3, 2 and 1, and slot 0
                        ' stays 0.
                        For i As Integer = TempArray.Length - 1 To 1 Step -1
                            returnValue(TempArray.Length - i) = TempArray(i)
                        Next
                    End If

                ElseIf sortType = sortTypeEnum.sortTypeSingleGroup And SortColumn > 0 Then
                    Dim TempPipeArray(MaxPipeIndex) As Integer
                    Dim pipeList As New List(Of Integer)
                    ' j is the next free output slot and ends one past the last slot written.
                    Dim j As Integer = 1
                    Dim i As Integer
                    FillPipeArray(ObjSelectEnum.ObjSelectAll, TempPipeArray, TempInt, True, InitialRemovalValue)
                    Dim index As Integer = -1
                    For i = 1 To WkspGroups.NumGroups
                        If WkspGroups(i).GroupName = sortedGroup Then
                            index = i
                            For k As Integer = 1 To WkspGroups(i).NumPipes
                                pipeList.Add(WkspGroups(i).PipeIndex(k))
                                ' The named group's pipes fill slots 1 to NumPipes in group order,
                                ' whatever that group's type.
                                returnValue(k) = WkspGroups(i).PipeIndex(k)
                                j = j + 1
                            Next
                            Exit For
                        End If
                    Next
                    ' If no group is named sortedGroup, the function exits without assigning
                    ' returnValue, so it returns Nothing instead of an array.
                    If index = -1 Then Exit Function
                    ' Now we add all common size groups to the array
                    For i = index + 1 To WkspGroups.NumGroups
                        If WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For k As Integer = 1 To WkspGroups(i).NumPipes
                                pipeList.Add(WkspGroups(i).PipeIndex(k))
                                returnValue(j) = WkspGroups(i).PipeIndex(k)
                                j = j + 1
                            Next
                        End If
                    Next
                    For i = 1 To index - 1
                        If WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For k As Integer = 1 To WkspGroups(i).NumPipes
                                pipeList.Add(WkspGroups(i).PipeIndex(k))
                                returnValue(j) = WkspGroups(i).PipeIndex(k)
                                j = j + 1
                            Next
                        End If
                    Next

                    ' Pipes already placed from groups are skipped here, and the rest follow in
                    ' fill order.
                    For i = 1 To TempPipeArray.Length - 1
                        If Not pipeList.Contains(TempPipeArray(i)) Then
                            returnValue(j) = TempPipeArray(i)
                            j = j + 1
                        End If
                    Next
                    ' Descending reverses the whole array, slot 0 included, then shifts every
                    ' entry up one slot. Trace: [0,a,b,c] reverses to [c,b,a,0] and shifts to
                    ' [c,c,b,a], so slots 1 to 3 read c, b, a and slot 0 keeps a copy of slot 1.
                    If Not SortAscending Then
                        Array.Reverse(returnValue)
                        For i = returnValue.Length - 2 To 0 Step -1
                            returnValue(i + 1) = returnValue(i)
                        Next
                    End If
                ElseIf sortType = sortTypeEnum.sortTypeNotInGroup Then

                    ' Not-in-group sort splits the filled pipes by whether they belong to any
                    ' common-size group, without reordering within either part.
                    Dim PipeArray(MaxPipeIndex) As Integer
                    Dim inGroupList As New List(Of Integer)
                    Dim j As Integer = 1
                    Dim i As Integer

                    FillPipeArray(ObjSelectEnum.ObjSelectAll, PipeArray, TempInt, True, InitialRemovalValue)
                    ' Next we add all common size groups to a list
                    For i = 1 To WkspGroups.NumGroups
                        If WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For k As Integer = 1 To WkspGroups(i).NumPipes

                                inGroupList.Add(WkspGroups(i).PipeIndex(k))
                            Next
                        End If
                    Next


                    For i = 1 To PipeArray.Length - 1

                        ' The first pass takes ungrouped pipes when ascending and grouped pipes
                        ' when descending. The second pass takes the complement, so each filled
                        ' slot is copied once.
                        If (SortAscending And Not inGroupList.Contains(PipeArray(i))) Or
                        (Not SortAscending And inGroupList.Contains(PipeArray(i))) Then

                            returnValue(j) = PipeArray(i)
                            j = j + 1
                        End If

                    Next
                    For i = 1 To PipeArray.Length - 1

                        If (SortAscending And inGroupList.Contains(PipeArray(i))) Or
                        (Not SortAscending And Not inGroupList.Contains(PipeArray(i))) Then

                            returnValue(j) = PipeArray(i)
                            j = j + 1
                        End If

                    Next
                ElseIf sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup Then
                    ' Exclude-not-in-group sort places common-size group pipes first in group
                    ' order, reversed when descending. Ungrouped pipes always trail in fill order,
                    ' whatever the direction.
                    Dim TempPipeArray(MaxPipeIndex) As Integer
                    Dim inGroupList As New List(Of Integer)
                    Dim j As Integer = 1
                    Dim i As Integer

                    FillPipeArray(ObjSelectEnum.ObjSelectAll, TempPipeArray, TempInt, True, InitialRemovalValue)
                    For i = 1 To WkspGroups.NumGroups
                        If WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For k As Integer = 1 To WkspGroups(i).NumPipes
                                inGroupList.Add(WkspGroups(i).PipeIndex(k))
                                returnValue(j) = WkspGroups(i).PipeIndex(k)
                                j = j + 1
                            Next
                        End If
                    Next

                    If Not SortAscending Then
                        Array.Reverse(returnValue)
                        ' After reversing, the j-1 grouped pipes sit at slots MaxPipeIndex-j+1 to
                        ' MaxPipeIndex-1, so they are moved down by MaxPipeIndex-j. When j equals
                        ' MaxPipeIndex+1 every slot is filled and that offset would be -1, so the
                        ' one-slot upward shift is used instead.
                        If MaxPipeIndex - j = -1 Then
                            For i = returnValue.Length - 2 To 0 Step -1
                                returnValue(i + 1) = returnValue(i)
                            Next
                        Else
                            ' Trace with MaxPipeIndex 5, grouped a, b, c and j 4: [0,a,b,c,0,0]
                            ' reverses to [0,0,c,b,a,0]. Offset 1 then copies slots 2 to 5 into 1
                            ' to 4, giving [0,c,b,a,0,0], and ungrouped pipes fill from slot 4.
                            For i = 1 To returnValue.Length - (MaxPipeIndex - j) - 1

                                returnValue(i) = returnValue(i + (MaxPipeIndex - j))
                            Next
                        End If

                    End If

                    ' This runs after the direction step, so ungrouped pipes keep fill order in
                    ' both directions and overwrite the zero tail.
                    For i = 1 To TempPipeArray.Length - 1
                        If Not inGroupList.Contains(TempPipeArray(i)) Then
                            returnValue(j) = TempPipeArray(i)
                            j = j + 1
                        End If
                    Next

                ElseIf sortType = sortTypeEnum.sortTypeAllGroupsIncludeNotInGroup Then
                    ' Include-not-in-group sort places ungrouped pipes first, then group pipes in
                    ' group order. Descending reverses the whole list, so the last group's pipes
                    ' lead and the ungrouped pipes come last.
                    Dim TempPipeArray(MaxPipeIndex) As Integer
                    Dim inGroupList As New List(Of Integer)
                    Dim j As Integer = 1
                    Dim i As Integer

                    FillPipeArray(ObjSelectEnum.ObjSelectAll, TempPipeArray, TempInt, True, InitialRemovalValue)
                    For i = 1 To WkspGroups.NumGroups
                        If WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For k As Integer = 1 To WkspGroups(i).NumPipes

                                inGroupList.Add(WkspGroups(i).PipeIndex(k))
                            Next
                        End If
                    Next

                    For i = 1 To TempPipeArray.Length - 1
                        If Not inGroupList.Contains(TempPipeArray(i)) Then
                            returnValue(j) = TempPipeArray(i)
                            j = j + 1
                        End If
                    Next

                    ' This second pass over the groups writes their pipes. The list built in the
                    ' first pass serves only to exclude grouped pipes above.
                    For i = 1 To WkspGroups.NumGroups
                        If WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For k As Integer = 1 To WkspGroups(i).NumPipes
                                returnValue(j) = WkspGroups(i).PipeIndex(k)
                                j = j + 1
                            Next
                        End If
                    Next
                    If Not SortAscending Then
                        Array.Reverse(returnValue)
                        For i = returnValue.Length - 2 To 0 Step -1

                            returnValue(i + 1) = returnValue(i)
                        Next
                    End If

                Else
                    ' Any other sort type leaves pipes in fill order and ignores SortAscending.
                    FillPipeArray(ObjSelectEnum.ObjSelectAll, returnValue, TempInt, True, InitialRemovalValue)
                End If

            Case sizecostTypeEnum.sizecostPumps
                ' Pump and CV lists always follow fill order. The final FillJctArray argument (17
                ' here, 9 for CVs) is passed as is, and descending uses the same slot mapping as
                ' the pipe number sort.
                If SortAscending = True Then
                    FillJctArray(ObjSelectEnum.ObjSelectAll, returnValue, TempInt, True, -1, 17)
                Else
                    ReDim TempArray(MaxJctIndex)
                    FillJctArray(ObjSelectEnum.ObjSelectAll, TempArray, TempInt, True, -1, 17)
                    For i As Integer = TempArray.Length - 1 To 1 Step -1
                        returnValue(TempArray.Length - i) = TempArray(i)
                    Next
                End If
            Case sizecostTypeEnum.sizecostCVs
                If SortAscending = True Then
                    FillJctArray(ObjSelectEnum.ObjSelectAll, returnValue, TempInt, True, -1, 9)
                Else
                    ReDim TempArray(MaxJctIndex)
                    FillJctArray(ObjSelectEnum.ObjSelectAll, TempArray, TempInt, True, -1, 9)
                    For i As Integer = TempArray.Length - 1 To 1 Step -1
                        returnValue(TempArray.Length - i) = TempArray(i)
                    Next
                End If
            Case sizecostTypeEnum.sizecostJcts ' current jct arrangement puts all pressure regulators first so we have to go through each type of component present in an order we like.
                ' startIndex is the next free output slot. The two bounds limit the scan of
                ' allJunctionTemp to slots 1 to MaxJctIndex.
                Dim startIndex As Integer = 1
                Dim startElementAllJunctionArray As Integer = 1
                Dim endElementAllJunctionArray As Integer = MaxJctIndex
                ReDim returnValue(MaxJctIndex)
                Dim allJunctionTemp(MaxJctIndex) As Integer
                ' All junctions are fetched once with a final argument of 0, then filtered below
                ' by JctType.
                FillJctArray(ObjSelectEnum.ObjSelectAll, allJunctionTemp, TempInt, True, -1, 0)
                If sortType = sortTypeEnum.sortTypeNumber Then
                    ' Number sort keeps fill order and drops the JctType values listed in the
                    ' first Case.
                    For k As Integer = startElementAllJunctionArray To endElementAllJunctionArray
                        Dim basePipeComponent As Integer = allJunctionTemp(k)
                        Select Case JctObj(basePipeComponent).JctType
                            Case 28, 9, 17, 19 ' note we probably want to handle these, but we are removing because nothing sized in the that we want sized.  For example demand/pressure sources probably don't want resized
                            Case Else
                                returnValue(startIndex) = basePipeComponent
                                startIndex = startIndex + 1
                        End Select
                    Next
                    ' Trims the array to the kept count plus slot 0, so the reversal below covers
                    ' only kept junctions. With none kept, the length is 1 and the shift loop does
                    ' not run.
                    ReDim Preserve returnValue(startIndex - 1)
                    If Not SortAscending Then
                        Array.Reverse(returnValue)
                        For i As Integer = returnValue.Length - 2 To 0 Step -1
                            returnValue(i + 1) = returnValue(i)
                        Next
                    End If
                ElseIf sortType = sortTypeEnum.sortTypeJctType Then
                    ' SortedList orders by key, so types come out alphabetically by
                    ' JunctionTypeText rather than by type number. Add rejects a duplicate key, so
                    ' each listed type needs distinct text.
                    Dim tempDict As New SortedList
                    For i As Integer = 1 To 29
                        ' Lists only type numbers 1 to 29 that the application version accepts and
                        ' that occur at least once.
                        If VERSION.IsJctTypeValidForApp(i) And NumberOfComponentTypes(i) > 0 Then
                            tempDict.Add(JunctionTypeText(i), i)
                        End If
                    Next

                    For i As Integer = 0 To tempDict.Count - 1
                        Select Case tempDict.GetValueList(i)
                            ' Junctions of these four types are skipped entirely and never appear
                            ' in this ordering.
                            Case JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.PUMP, JunctionTypeEnum.VOLUME_BALANCE, JunctionTypeEnum.WEIR
                            Case Else
                                ' Each type triggers a full scan, so junctions are grouped by type
                                ' with fill order kept within a type. For example, with types "A"
                                ' and "B", all A junctions come before any B junction.
                                For j As Integer = startElementAllJunctionArray To endElementAllJunctionArray
                                    Dim basePipeComponent As Integer = allJunctionTemp(j)
                                    If JctObj(basePipeComponent).JctType = tempDict.GetValueList(i) Then
                                        returnValue(startIndex) = basePipeComponent
                                        startIndex = startIndex + 1
                                    End If

                                Next
                        End Select

                    Next

                    ' Same trim and descending step as the number sort. Descending reverses both
                    ' the type order and the order within each type.
                    ReDim Preserve returnValue(startIndex - 1)
                    If Not SortAscending Then
                        Array.Reverse(returnValue)
                        For i As Integer = returnValue.Length - 2 To 0 Step -1
                            returnValue(i + 1) = returnValue(i)
                        Next
                    End If
                End If
        End Select
        ' When sortType matches neither junction branch, the junction case returns MaxJctIndex+1
        ' zeros.
        Return returnValue
    End Function
    ''' <summary>
    ''' Places the sort chevron over the header cell for the current sort. With adjustFlag True only
    ''' the position is recomputed, and the image, visibility and recorded previous sort stay
    ''' unchanged.
    ''' </summary>
    Private Sub PlaceSortIcon(Optional ByVal adjustFlag As Boolean = False)
        With GRD_SizeCostAssignments
            ' Making the picture a child of the grid makes its Location grid-relative, which
            ' matches the cell coordinates used below.
            .Controls.Add(PIC_SortIcon)
            ' When sorting is indeterminate, the icon is hidden and the headers are rebuilt
            ' instead of placing the icon.
            If SortingIndeterminate = True Then
                PIC_SortIcon.Visible = False
                SetColumnHeaders()
                Exit Sub
            End If
            If Not adjustFlag Then
                If SortAscending = True Then PIC_SortIcon.Image = My.Resources.Sizing_chevronUp_Bold
                If SortAscending = False Then PIC_SortIcon.Image = My.Resources.Sizing_ChevronDown_Bold
            End If
            ' index is the column and row the header row. The single-group sort targets row 2 of
            ' SortColumn, and the number sort or an unlisted sort type lands on cell (0,0).
            Dim index As Integer = 0
            Dim row As Integer = 0
            If sortType = sortTypeEnum.sortTypeSingleGroup Then
                index = SortColumn
                row = 2
            ElseIf sortType = sortTypeEnum.sortTypeNotInGroup Then
                index = grdcolStartGroupNames - 1
                row = 1
            ElseIf sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup Then
                index = grdcolStartGroupNames
                row = 1
            ElseIf sortType = sortTypeEnum.sortTypeAllGroupsIncludeNotInGroup Then
                index = grdcolStartGroupNames - 1
                row = 0
            ElseIf sortType = sortTypeEnum.sortTypeNumber Then
                index = 0
                row = 0
            ElseIf sortType = sortTypeEnum.sortTypeJctType Then
                ' Outside the junction view, the junction-type sort leaves the icon as it was.
                If Not ActiveSizeCostObjType = sizecostTypeEnum.sizecostJcts Then Exit Sub
                index = 1
                row = 0
            End If

            ' Stops when the target cell lies outside the grid, for example when the current view
            ' has fewer columns.
            If index >= .Cols Or row >= .Rows Then Exit Sub

            ' Left is the cell's left edge plus 5. Top centres the icon vertically in the cell and
            ' rounds up: cell top 20, height 18 and icon height 10 give 20 + 9 - 5 = 24.
            PIC_SortIcon.Location = New Point(.Cell(CellPropertySettings.flexcpLeft, row, index) + 5, Math.Ceiling(.Cell(CellPropertySettings.flexcpTop, row, index) + 0.5 * .Cell(CellPropertySettings.flexcpHeight, row, index) - 0.5 * PIC_SortIcon.Height))
            If Not adjustFlag Then
                PIC_SortIcon.Visible = True
                ' The previous sort column and type are updated only when the icon is actually
                ' shown, not on a reposition.
                previousSortColumn = index
                previousSortType = sortType
            End If
            .Refresh()
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Clears the selection flag of every grid row, fixed rows included, and reapplies borders and
    ''' colours so no highlight remains. GridSelectionArray must hold at least Rows entries.
    ''' Selection-dependent buttons and the count are refreshed afterwards.
    ''' </summary>
    Private Sub ClearGridSelections()
        With GRD_SizeCostAssignments
            For i As Integer = 0 To .Rows - 1
                GridSelectionArray(i) = False
                SetGridRowBorders(ActiveSizeCostObjType, i)
                SetGridRowColors(ActiveSizeCostObjType, i)
            Next
        End With
        SetButtonsSelected()
        UpdateSelectionCount()
    End Sub

    ''' <summary>
    ''' Shows or hides the floating button holder and sizes it from the grid's column edges, and the
    ''' junction view always hides it. The current row is saved because .Row is set to 0 during the
    ''' work and restored at the end.
    ''' </summary>
    Private Sub ShowHidePlaceButtons()
        Dim ActiveRow As Integer
        Dim ActiveCol As Integer
        Dim scrollPos As Integer
        Dim PipeStart As Integer
        With GRD_SizeCostAssignments
            ActiveRow = .Row
            ActiveCol = .Col
            scrollPos = .ScrollPosition.X
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostJcts
                    FRM_ButtonHolder.Visible = False
                Case Else     '(not jcts
                    .Row = 0
                    If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
                        ' PipeStart is the right edge (left plus width) of the column just before
                        ' grdcolIndidual for pipes, or before grdcolMaterialStart otherwise.
                        PipeStart = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolIndidual - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolIndidual - 1)
                    Else
                        PipeStart = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolMaterialStart - 1)
                    End If

                    ' A PipeStart of 5000 or more, or a holder without a parent, leaves the width
                    ' as it was. Otherwise the holder spans from PipeStart to the parent's right
                    ' edge plus 3: parent width 800 and PipeStart 300 give 503.
                    If PipeStart < 5000 Then
                        If FRM_ButtonHolder.Parent Is Nothing Then
                        Else
                            FRM_ButtonHolder.Width = FRM_ButtonHolder.Parent.Width - PipeStart + 3
                            ' Sets the move-buttons holder's left edge so it ends where the button
                            ' holder begins.
                            FRM_MoveButtonHolder.Left = FRM_ButtonHolder.Left - FRM_MoveButtonHolder.Width
                        End If
                    End If
                    If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
                        BTN_MoveSelected.Visible = True
                    Else
                        BTN_MoveSelected.Visible = False
                    End If
                    ' For pumps and CVs, a grid of exactly 3 rows hides the holder. Every other
                    ' non-junction view shows it.
                    If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Or ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                        If GRD_SizeCostAssignments.Rows = 3 Then
                            FRM_ButtonHolder.Visible = False
                        Else
                            FRM_ButtonHolder.Visible = True
                        End If
                    Else
                        FRM_ButtonHolder.Visible = True
                    End If

            End Select
            ' SetButtonLocations runs while .Row is still 0, before the saved row is restored.
            SetButtonLocations()
            .Row = ActiveRow
            GRD_SizeCostAssignments.Invalidate()
            Me.PerformLayout()
        End With

    End Sub
    ''' <summary>
    ''' Lines the four assignment buttons up with their grid columns using row 2 cell geometry, and
    ''' takes top and height from BTN_NewGroup. Any button narrower than 50 pixels is hidden.
    ''' </summary>
    Public Sub SetButtonLocations()
        FRM_MoveButtonHolder.Dock = DockStyle.Fill
        FRM_MoveButtonHolder.BringToFront()
        ' AutoSize is turned off so the widths set below are kept rather than replaced by
        ' content-based sizes.
        BTN_AlwaysInclude.AutoSize = False
        BTN_SizeChanges.AutoSize = False
        BTN_IncludeNoSize.AutoSize = False
        BTN_NoInclude.AutoSize = False
        BTN_AlwaysInclude.Top = BTN_NewGroup.Top
        BTN_SizeChanges.Top = BTN_NewGroup.Top
        BTN_IncludeNoSize.Top = BTN_NewGroup.Top
        BTN_NoInclude.Top = BTN_NewGroup.Top
        BTN_AlwaysInclude.Height = BTN_NewGroup.Height
        BTN_SizeChanges.Height = BTN_NewGroup.Height
        BTN_IncludeNoSize.Height = BTN_NewGroup.Height
        BTN_NoInclude.Height = BTN_NewGroup.Height

        ' Each button starts 2 pixels inside its column's left edge. Widths are 4 pixels less than
        ' the column (8 for BTN_NoInclude), so a 52-pixel column gives a 48-pixel button, which is
        ' then hidden.
        BTN_AlwaysInclude.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 2, grdcolSizeObject) + 2
        BTN_SizeChanges.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 2, grdcolSizeObjIgnoreExisting) + 2
        BTN_IncludeNoSize.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 2, grdcolDontSizeIncCost) + 2
        BTN_NoInclude.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 2, grdcolDontSizeNoCost) + 2

        BTN_AlwaysInclude.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 2, grdcolSizeObject) - 4

        'A minimum width for the buttons - so they dont vanish
        If BTN_AlwaysInclude.Width < 50 Then
            BTN_AlwaysInclude.Visible = False
        Else
            BTN_AlwaysInclude.Visible = True
        End If

        BTN_SizeChanges.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 2, grdcolSizeObjIgnoreExisting) - 4
        'A minimum width for the buttons - so they dont vanish
        If BTN_SizeChanges.Width < 50 Then
            BTN_SizeChanges.Visible = False
        ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            BTN_SizeChanges.Visible = True
        Else
            BTN_SizeChanges.Visible = False
        End If
        BTN_IncludeNoSize.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 2, grdcolDontSizeIncCost) - 4
        'A minimum width for the buttons - so they dont vanish
        If BTN_IncludeNoSize.Width < 50 Then
            BTN_IncludeNoSize.Visible = False
        Else
            BTN_IncludeNoSize.Visible = True
        End If
        ' With the 8-pixel margin, the column must be at least 58 pixels wide for BTN_NoInclude to
        ' show.
        BTN_NoInclude.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 2, grdcolDontSizeNoCost) - 8
        'A minimum width for the buttons - so they dont vanish
        If BTN_NoInclude.Width < 50 Then
            BTN_NoInclude.Visible = False
        Else
            BTN_NoInclude.Visible = True
        End If
    End Sub


End Class
