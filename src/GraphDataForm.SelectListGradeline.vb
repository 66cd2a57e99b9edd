' Keeps the gradeline pipe selections consistent when chart options or selection buttons change.
' The checkbox handlers snapshot which pipes are checked in chklst_GradelinePipes, keyed by each
' item's Value, and which group rows are checked in GRD_GradelinePipes, keyed by RowData. When the
' output options call for it, they rebuild both through LoadPipesIntoList and SetupGradelineGrid,
' then re-check the same pipes and groups at their new positions. The buttons act on the list when
' cmb_ProfilePathType is at index 0 and on the grid at index 1, storing the selection before a
' change and comparing it afterwards to set DirtySet. LoadFlag suppresses the snapshot and restore
' steps.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'following is used to keep track of which objects are selected in lists / grids

#Region "Gradelines - Pipes Selection"

    ''' <summary>
    ''' Handles both the min and max gradeline checkboxes. cmb_ProfileMaxMin.SelectedIndex picks one
    ''' of three identical blocks, for index 2, then 1, then 3. Because it holds a single value, at
    ''' most one block does the save, rebuild and restore work, and the GoTo jumps skip the others.
    ''' </summary>
    Private Sub OPT_ParameterGradeline_Max_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles chk_GradelineMin.CheckedChanged, chk_GradelineMax.CheckedChanged

        ' List is True only when the list and grid were rebuilt, and the restore step runs only in
        ' that case.
        Dim List As Boolean
        Dim i, j, g As Integer
        ' BoolSelected is indexed by pipe number and RowSelected by group number. Both are
        ' allocated only when LoadFlag is False, which is also the only case in which they are
        ' read back.
        Dim BoolSelected() As Boolean
        Dim RowSelected() As Boolean

        ' Index 2 runs this first block; any other value jumps past it to OtherStuff.
        If cmb_ProfileMaxMin.SelectedIndex <> 2 Then GoTo OtherStuff
        List = False

        ' While LoadFlag is set the snapshot is skipped, and so is the restore below, so the
        ' arrays are never read before being allocated.
        If Not LoadFlag Then
            'save selected state from each of lists and grids
            ReDim BoolSelected(MaxPipeIndex)
            ' With MaxPipeIndex = 10 the array has slots 0 to 10. A checked item whose Value is 7
            ' sets BoolSelected(7), wherever that item sits in the list.
            With chklst_GradelinePipes
                For i = 0 To .Items.Count - 1
                    ' A Value outside 0 to MaxPipeIndex is not stored here; any throw is swallowed
                    ' so that item is skipped and the rest of the snapshot is still taken.
                    Try
                        If BoolSelected.Length > chklst_GradelinePipes.Items(i).Value Then _
                           BoolSelected(chklst_GradelinePipes.Items(i).Value) = .GetItemChecked(i)
                    Catch ex As Exception
                    End Try
                Next i
            End With
            'store rowdata
            If WkspGroups.NumGroups > 0 Then
                ' ReDim to NumGroups gives slots 0 to NumGroups, so a group number taken from
                ' RowData indexes it directly. For example, NumGroups = 3 gives slots 0 to 3, and
                ' a checked row whose RowData is 2 sets RowSelected(2).
                ReDim RowSelected(WkspGroups.NumGroups)
                With GRD_GradelinePipes
                    ' Row 0 is left out of this and every other grid loop in the file, and only
                    ' the check state in column 0 is read.
                    For i = 1 To .Rows - 1
                        If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                            RowSelected(.RowData(i)) = True
                        End If
                    Next i
                End With
            End If
        End If

        ' With path type 0 the list is rebuilt when animated output is chosen without all stations
        ' in output, or when the list is still empty.
        If cmb_ProfilePathType.SelectedIndex = 0 Then
            If (OPT_GradelineAnimateOutput.Checked And Not (AllStationsInOutput)) _
                Or chklst_GradelinePipes.Items.Count = 0 Then
                ' The list and grid are rebuilt together so that the restore step can re-apply
                ' both snapshots.
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                List = True
            End If
        Else
            ' Other path types rebuild only for animated output without all stations; an empty
            ' list alone does not trigger a rebuild here.
            If OPT_GradelineAnimateOutput.Checked And Not (AllStationsInOutput) Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                List = True
            End If
        End If

        'restore selected state for each of lists and grids
        If Not LoadFlag And List Then
            ' Restore walks pipe numbers 1 to MaxPipeIndex, so slot 0 of BoolSelected is never
            ' re-applied. Only checks are set, so pipes that were unchecked keep whatever state
            ' the rebuild gave them.
            With chklst_GradelinePipes
                For i = 1 To MaxPipeIndex
                    If BoolSelected(i) Then
                        ' AFTListGetIndex maps a pipe number to its new list position, and a
                        ' negative result means the pipe is not in the rebuilt list. For example,
                        ' if pipe 7 was checked and now sits at position 3, g = 3 and item 3 is
                        ' checked.
                        g = chklst_GradelinePipes.AFTListGetIndex(i)
                        If g >= 0 Then .SetItemChecked(g, True)
                    End If
                Next i
            End With
            'restore rowdata
            If WkspGroups.NumGroups > 0 Then
                ' Each remembered group j re-checks every row whose RowData is j, so a group that
                ' appears on several rows is checked on all of them after the rebuild.
                With GRD_GradelinePipes
                    For j = 1 To WkspGroups.NumGroups
                        If RowSelected(j) Then
                            For i = 1 To .Rows - 1
                                If .RowData(i) = j Then
                                    .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked
                                End If
                            Next i
                        End If
                    Next j
                End With
            End If
        End If

OtherStuff:
        ' This line is reached on every call, including when the GoTo skipped the first block, so
        ' changing either checkbox always marks the form dirty.
        DirtySet = True

        ' Index 1 repeats the same save, rebuild and restore sequence; other values jump to
        ' OtherStuff2.
        If cmb_ProfileMaxMin.SelectedIndex <> 1 Then GoTo OtherStuff2
        List = False

        If Not LoadFlag Then
            'save selected state for each object in each of lists and grids
            ReDim BoolSelected(MaxPipeIndex)
            With chklst_GradelinePipes
                For i = 0 To .Items.Count - 1
                    Try
                        ' There is no length test here, so a Value outside the array raises an
                        ' exception that the empty Catch swallows, and that item is simply not
                        ' recorded.
                        BoolSelected(chklst_GradelinePipes.Items(i).Value) = .GetItemChecked(i)
                    Catch ex As Exception
                    End Try
                Next i
            End With
            'store rowdata
            If WkspGroups.NumGroups > 0 Then
                ReDim RowSelected(WkspGroups.NumGroups)
                With GRD_GradelinePipes
                    For i = 1 To .Rows - 1
                        If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                            RowSelected(.RowData(i)) = True
                        End If
                    Next i
                End With
            End If
        End If

        ' Same rebuild rule as the first block: path type 0 also rebuilds when the list is empty.
        If cmb_ProfilePathType.SelectedIndex = 0 Then
            If (OPT_GradelineAnimateOutput.Checked And Not (AllStationsInOutput)) _
               Or chklst_GradelinePipes.Items.Count = 0 Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                List = True
            End If
        Else
            If OPT_GradelineAnimateOutput.Checked And Not (AllStationsInOutput) Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                List = True
            End If
        End If

        ' Restore mirrors the first block and only runs after a rebuild outside of loading.
        If Not LoadFlag And List Then
            'restore selected state for each of lists and grids
            With chklst_GradelinePipes
                For i = 1 To MaxPipeIndex
                    If BoolSelected(i) Then
                        g = chklst_GradelinePipes.AFTListGetIndex(i)
                        If g >= 0 Then .SetItemChecked(g, True)
                    End If
                Next i
            End With
            'restore rowdata
            If WkspGroups.NumGroups > 0 Then
                With GRD_GradelinePipes
                    For j = 1 To WkspGroups.NumGroups
                        If RowSelected(j) Then
                            For i = 1 To .Rows - 1
                                If .RowData(i) = j Then
                                    .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked
                                End If
                            Next i
                        End If
                    Next j
                End With
            End If
        End If

        ' Only reached when the index 1 block ran; the assignment after OtherStuff has already set
        ' DirtySet in any case.
        DirtySet = True
OtherStuff2:

        ' Index 3 runs the third copy of the sequence; otherwise control jumps to OtherStuff3 and
        ' the handler ends.
        If cmb_ProfileMaxMin.SelectedIndex <> 3 Then GoTo OtherStuff3
        List = False

        If Not LoadFlag Then
            'save selected state for each object in each of lists and grids
            ReDim BoolSelected(MaxPipeIndex)
            With chklst_GradelinePipes
                For i = 0 To .Items.Count - 1
                    Try
                        BoolSelected(chklst_GradelinePipes.Items(i).Value) = .GetItemChecked(i)
                    Catch ex As Exception
                    End Try
                Next i
            End With
            'store rowdata
            If WkspGroups.NumGroups > 0 Then
                ReDim RowSelected(WkspGroups.NumGroups)
                With GRD_GradelinePipes
                    For i = 1 To .Rows - 1
                        If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                            RowSelected(.RowData(i)) = True
                        End If
                    Next i
                End With
            End If
        End If

        If cmb_ProfilePathType.SelectedIndex = 0 Then
            If (OPT_GradelineAnimateOutput.Checked And Not (AllStationsInOutput)) _
               Or chklst_GradelinePipes.Items.Count = 0 Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                List = True
            End If
        Else
            If OPT_GradelineAnimateOutput.Checked And Not (AllStationsInOutput) Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                List = True
            End If
        End If

        If Not LoadFlag And List Then
            'restore selected state for each of lists and grids
            With chklst_GradelinePipes
                ' As in the other blocks, remembered pipes are re-checked at their new list
                ' positions, and pipes no longer listed are skipped.
                For i = 1 To MaxPipeIndex
                    If BoolSelected(i) Then
                        g = chklst_GradelinePipes.AFTListGetIndex(i)
                        If g >= 0 Then .SetItemChecked(g, True)
                    End If
                Next i
            End With
            'restore rowdata
            If WkspGroups.NumGroups > 0 Then
                With GRD_GradelinePipes
                    For j = 1 To WkspGroups.NumGroups
                        If RowSelected(j) Then
                            For i = 1 To .Rows - 1
                                If .RowData(i) = j Then
                                    .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked
                                End If
                            Next i
                        End If
                    Next j
                End With
            End If
        End If

        DirtySet = True
OtherStuff3:

    End Sub

    ''' <summary>
    ''' Acts only when the steady-state box becomes checked; unchecking it returns before anything
    ''' is saved or marked dirty. Otherwise it runs the same snapshot, conditional rebuild and
    ''' restore sequence as the min/max handler, with DoIt in the role of List.
    ''' </summary>
    Private Sub OPT_ParameterGradeline_SteadyState_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles chk_GradelineSteadyState.CheckedChanged

        Dim DoIt As Boolean

        If chk_GradelineSteadyState.Checked = False Then Exit Sub
        DoIt = False

        Dim i, j, g As Integer
        Dim BoolSelected() As Boolean
        Dim RowSelected() As Boolean

        If Not LoadFlag Then
            'save selected state from each of lists and grids
            ReDim BoolSelected(MaxPipeIndex)
            With chklst_GradelinePipes
                For i = 0 To .Items.Count - 1
                    Try
                        BoolSelected(chklst_GradelinePipes.Items(i).Value) = .GetItemChecked(i)
                    Catch ex As Exception
                    End Try
                Next i
            End With
            'store rowdata
            If WkspGroups.NumGroups > 0 Then
                ReDim RowSelected(WkspGroups.NumGroups)
                With GRD_GradelinePipes
                    For i = 1 To .Rows - 1
                        If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                            RowSelected(.RowData(i)) = True
                        End If
                    Next i
                End With
            End If
        End If

        If cmb_ProfilePathType.SelectedIndex = 0 Then
            ' The condition reduces to animated output without all stations in output, or an empty
            ' list, which is the same rule as for path type 0 in the min/max handler.
            If (OPT_GradelineAnimateOutput.Checked And Not (AllStationsInOutput) And Not (AllStationsInOutput)) _
                Or chklst_GradelinePipes.Items.Count = 0 Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                DoIt = True
            End If
        Else
            If OPT_GradelineAnimateOutput.Checked And Not (AllStationsInOutput) Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                DoIt = True
            End If
        End If

        'restore selected state for each of lists and grids
        If Not LoadFlag And DoIt Then
            ' Restore runs only when a rebuild happened and loading is not in progress.
            With chklst_GradelinePipes
                For i = 1 To MaxPipeIndex
                    If BoolSelected(i) Then
                        g = chklst_GradelinePipes.AFTListGetIndex(i)
                        If g >= 0 Then .SetItemChecked(g, True)

                    End If
                Next i
            End With
            'restore rowdata
            If WkspGroups.NumGroups > 0 Then
                With GRD_GradelinePipes
                    For j = 1 To WkspGroups.NumGroups
                        If RowSelected(j) Then
                            For i = 1 To .Rows - 1
                                If .RowData(i) = j Then
                                    .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked
                                End If
                            Next i
                        End If
                    Next j
                End With
            End If
        End If
        ' DirtySet is set and ValidateMe is called on every checked transition, whether or not the
        ' list was rebuilt.
        DirtySet = True
        ValidateMe()

    End Sub

#End Region

#Region "Gradelines - Pipes Selection Buttons"

    ''' <summary>
    ''' Checks every pipe. Index 0 of cmb_ProfilePathType works on the list, index 1 on the grid,
    ''' and any other index does nothing. The selection is stored into NumSelectedObjects and
    ''' SelectedObjects only while DirtySet is False, and the comparison assigns DirtySet only in
    ''' that state, so once True it stays True here.
    ''' </summary>
    Private Sub BTN_SelectListGradeline_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_GradelineSelectList_All.Click

        Select Case cmb_ProfilePathType.SelectedIndex

            ' This button passes mode 0 to SelectList; the None, Invert, Workspace and Special
            ' buttons pass 1, 2, 3 and 4.
            Case 0
                'get set for a change to list if needed
                If Not DirtySet Then StoreListSelections(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)

                'change the selections
                SelectList(0, chklst_GradelinePipes, False)

                'test for list selections changed
                If Not DirtySet Then DirtySet = CheckListSelectionChanged(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)

            Case 1
                'get set for a change to grid if needed
                If Not DirtySet Then StoreGridSelections(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)

                ' change the selections
                With GRD_GradelinePipes
                    ' A single Cell assignment over rows 1 to Rows - 1 in column 0 checks every
                    ' one of those rows at once.
                    .Cell(CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = CellCheckedSettings.flexChecked
                End With

                'test for grid selections changed
                If Not DirtySet Then DirtySet = CheckGridSelectionChanged(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)

        End Select

    End Sub

    ''' <summary>
    ''' Flips each pipe's check. The list case passes mode 2 to SelectList, while the grid case
    ''' visits each row and flips its column 0 check on its own.
    ''' </summary>
    Private Sub BTN_SelectListGradeline_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_GradelineSelectList_Invert.Click

        Select Case cmb_ProfilePathType.SelectedIndex

            Case 0
                'get set for a change to list if needed
                If Not DirtySet Then StoreListSelections(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)

                'change the selections
                SelectList(2, chklst_GradelinePipes, False)

                'test for list selections changed
                If Not DirtySet Then DirtySet = CheckListSelectionChanged(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)

            Case 1
                'get set for a change to grid if needed
                If Not DirtySet Then StoreGridSelections(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)

                'change the selections
                With GRD_GradelinePipes
                    Dim i As Integer
                    For i = 1 To .Rows - 1
                        ' Any state other than flexChecked, not only flexUnchecked, becomes
                        ' checked when inverted.
                        If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                            .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexUnchecked
                        Else
                            .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked
                        End If
                    Next i
                End With

                'test for grid selections changed
                If Not DirtySet Then DirtySet = CheckGridSelectionChanged(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)

        End Select

    End Sub

    ''' <summary>
    ''' Clears every pipe: mode 1 for the list, or one range assignment that sets column 0 of rows 1
    ''' to Rows - 1 to flexUnchecked for the grid.
    ''' </summary>
    Private Sub BTN_SelectListGradeline_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_GradelineSelectList_None.Click

        Select Case cmb_ProfilePathType.SelectedIndex

            Case 0
                'get set for a change to list if needed
                If Not DirtySet Then StoreListSelections(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)

                'change the selections
                SelectList(1, chklst_GradelinePipes, False)

                'test for list selections changed
                If Not DirtySet Then DirtySet = CheckListSelectionChanged(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)

            Case 1
                'get set for a change to grid if needed
                If Not DirtySet Then StoreGridSelections(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)

                ' change the selections
                With GRD_GradelinePipes
                    .Cell(CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = CellCheckedSettings.flexUnchecked
                End With

                'test for grid selections changed
                If Not DirtySet Then DirtySet = CheckGridSelectionChanged(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)

        End Select

    End Sub

    ''' <summary>
    ''' In list mode it passes mode 4 to SelectList. In grid mode nothing is changed between storing
    ''' and comparing the selection, so this button alters no grid checks.
    ''' </summary>
    Private Sub BTN_SelectListGradeline_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_GradelineSelectList_Special.Click

        Select Case cmb_ProfilePathType.SelectedIndex

            Case 0
                'get set for a change to list if needed
                If Not DirtySet Then StoreListSelections(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)

                'change the selections
                SelectList(4, chklst_GradelinePipes, False)

                'test for list selections changed
                If Not DirtySet Then DirtySet = CheckListSelectionChanged(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)

            Case 1
                'get set for a change to grid if needed
                If Not DirtySet Then StoreGridSelections(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)

                'test for grid selections changed
                If Not DirtySet Then DirtySet = CheckGridSelectionChanged(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)

        End Select
    End Sub

    ''' <summary>
    ''' Same pattern with SelectList mode 3 for the list. As with the Special button, the grid case
    ''' stores and compares without changing any checks.
    ''' </summary>
    Private Sub BTN_SelectListGradeline_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_GradelineSelectList_Workspace.Click

        Select Case cmb_ProfilePathType.SelectedIndex

            Case 0
                'get set for a change to list if needed
                If Not DirtySet Then StoreListSelections(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)

                'change the selections
                SelectList(3, chklst_GradelinePipes, False)

                'test for list selections changed
                If Not DirtySet Then DirtySet = CheckListSelectionChanged(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)

            Case 1
                'get set for a change to grid if needed
                If Not DirtySet Then StoreGridSelections(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)

                'test for grid selections changed
                If Not DirtySet Then DirtySet = CheckGridSelectionChanged(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)

        End Select

    End Sub

#End Region

End Class
