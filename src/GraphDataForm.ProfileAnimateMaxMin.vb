' Option Compare Text makes ordinary string comparisons in this file ignore case. The partial form
' class keeps the profile pipe list (chklst_ProfilePipes) and the group grid (GRD_ProfilePipes) in
' step when the animation source, the max/min mode or the steady-state option changes. Each
' handler follows the same order. Unless LoadFlag is set, it first saves the checked pipes into a
' Boolean array indexed by pipe index and the checked groups into one indexed by group number. It
' then may rebuild the list through PIPEMod.LoadPipesIntoList and SetupProfileGrid, and reapplies
' the saved checks only if a rebuild happened. The handlers share LoadFlag, AllStationsInOutput,
' DirtySet and COMPDATA.WkspGroups, and most of them finish by setting DirtySet and calling
' ValidateMe.
Option Compare Text

#Region " Imports "

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic
Imports Msg = CodeBase.MsgBoxDialogs

#End Region

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves three radio buttons. CheckedChanged fires both for the button being
    ''' cleared and for the one being set, so the guard below acts only for the button that became
    ''' checked.
    ''' </summary>
    Private Sub opt_ProfileAnimateCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opt_ProfileAnimateOutput.CheckedChanged, Opt_ProfileAnimateSolver.CheckedChanged, opt_ProfileAnimateNone.CheckedChanged
        Dim i As Integer, j As Integer, goodListSetup As Boolean, savePipeSelection() As Boolean, saveGroupSelection() As Boolean
        Dim ex As Exception
        ' The error label is cleared first so that only the pipe-count check further down can show
        ' a message for this change.
        lbl_Error.Text = ""
        ' If sender is Nothing or the button is unchecked, the whole body is skipped, including
        ' ValidateMe.
        If Not (sender Is Nothing OrElse Not CType(sender, RadioButton).Checked) Then
            If sender Is Opt_ProfileAnimateOutput Then
                ' goodListSetup records whether the list was rebuilt. The restore step runs only
                ' then, because without a rebuild the existing checks are still in place.
                goodListSetup = False
                ' While LoadFlag is set, nothing is saved and the restore at 60 is also skipped,
                ' so savePipeSelection stays unallocated. The restore loops must stay under the
                ' same guard.
                If Not (LoadFlag) Then
                    ' Slots run from 0 to MaxPipeIndex and are keyed by pipe index from
                    ' PipeIndexFromTag, not by list position. This lets a check survive a reload
                    ' that reorders or drops items.
                    ReDim savePipeSelection(GlobalMod.MaxPipeIndex)
                    With chklst_ProfilePipes
                        For i = 0 To chklst_ProfilePipes.Items.Count - 1
                            ' A failure for one item is swallowed, so only that item's check is
                            ' lost; for example, the tag lookup may return an index outside the
                            ' array.
                            Try
                                savePipeSelection(WORKMOD.PipeIndexFromTag(chklst_ProfilePipes.Items(i).Value)) = .GetItemChecked(i)
                            Catch ex
                            End Try
                        Next
                    End With
                    ' Groups are saved only when some exist. The array has NumGroups+1 slots keyed
                    ' by the group number held in RowData, and the loop starts at row 1 because
                    ' row 0 is the header.
                    If COMPDATA.WkspGroups.NumGroups > 0 Then
                        ReDim saveGroupSelection(COMPDATA.WkspGroups.NumGroups)
                        With GRD_ProfilePipes
                            For i = 1 To .Rows - 1 'Loop through our group data grid and see if we need to highlight the checked box!
                                If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                                    saveGroupSelection(CType(.RowData(i), Integer)) = True
                                End If
                            Next
                        End With
                    End If
                End If
                ' Path type 0 is labelled Hydraulic Pipes in the Select List handler, and index 1
                ' is Planning Groups. For pipes, the list is rebuilt when the output lacks all
                ' stations or the list is empty. For groups, it is rebuilt only on the first
                ' condition.
                If cmb_ProfilePathType.SelectedIndex = 0 Then
                    If (AllStationsInOutput = False) Or (chklst_ProfilePipes.Items.Count = 0) Then
                        PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, True)
                        SetupProfileGrid()
                        goodListSetup = True
                    End If
                Else
                    If AllStationsInOutput = False Then
                        PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, True)
                        SetupProfileGrid()
                        goodListSetup = True
                    End If
                End If
                ' Slot 0 of PipeObj is skipped by the loops here, so Length - 1 is the number of
                ' pipes. For example, a Length of 11 with 8 listed items shows the message. This
                ' check runs whether or not the list was rebuilt.
                If chklst_ProfilePipes.Items.Count <> GlobalMod.PipeObj.Length - 1 Then
                    lbl_Error.Text = "Some Pipes with incomplete data are missing from the pipe list.  Select 'All station Output' in Transient Control to display pipes when animating using the output file."
                    lbl_Error.Visible = True
                End If
                If Not LoadFlag And goodListSetup Then
                    With chklst_ProfilePipes
                        ' Pipe indices 1 to MaxPipeIndex are mapped back to list positions through
                        ' each pipe's Number. A negative result means the pipe is not in the
                        ' rebuilt list, and its check is dropped.
                        For i = 1 To GlobalMod.MaxPipeIndex
                            If savePipeSelection(i) = True Then
                                j = chklst_ProfilePipes.AFTListGetIndex(GlobalMod.PipeObj(i).Number)
                                If j >= 0 Then .SetItemChecked(j, True)
                            End If
                        Next
                    End With
                    ' For each saved group number, every grid row is scanned for a matching
                    ' RowData. The cost grows as groups times rows.
                    If COMPDATA.WkspGroups.NumGroups > 0 Then
                        With GRD_ProfilePipes
                            For i = 1 To COMPDATA.WkspGroups.NumGroups
                                If saveGroupSelection(i) = True Then
                                    For j = 1 To .Rows - 1
                                        If .RowData(j) = i Then .Cell(CellPropertySettings.flexcpChecked, j, 0, j, 0) = CellCheckedSettings.flexChecked
                                    Next
                                End If
                            Next i
                        End With
                    End If
                End If

                ' This step runs after the restore. Any item whose name contains "(Incomplete
                ' Data)" ends up Indeterminate, even if it was checked before.
                chklst_ProfilePipes.DrawMode = DrawMode.OwnerDrawFixed
                For i = 0 To chklst_ProfilePipes.Items.Count - 1
                    If chklst_ProfilePipes.Items(i).Name.Contains("(Incomplete Data)") Then
                        chklst_ProfilePipes.SetItemCheckState(i, CheckState.Indeterminate)
                    End If
                Next

                DirtySet = True
            End If
            ' Solver and None share one branch. The whole branch is inside a Try, so an exception
            ' skips the remaining steps silently, but DirtySet is still set at 149.
            If (sender Is Opt_ProfileAnimateSolver) Or (sender Is opt_ProfileAnimateNone) Then
                Try
                    goodListSetup = False
                    If Not LoadFlag Then
                        ReDim savePipeSelection(GlobalMod.MaxPipeIndex)
                        With chklst_ProfilePipes
                            For i = 0 To chklst_ProfilePipes.Items.Count - 1
                                Try
                                    savePipeSelection(WORKMOD.PipeIndexFromTag(chklst_ProfilePipes.Items(i).Value)) = .GetItemChecked(i)
                                Catch ex
                                End Try
                            Next i
                        End With
                        ' Unlike the output branch, this one tests WkspGroups for Nothing before
                        ' reading NumGroups.
                        If COMPDATA.WkspGroups IsNot Nothing AndAlso COMPDATA.WkspGroups.NumGroups > 0 Then
                            ReDim saveGroupSelection(COMPDATA.WkspGroups.NumGroups)
                            With GRD_ProfilePipes
                                For i = 1 To .Rows - 1 'Loop through our group data grid and see if we need to highlight the checked box!
                                    If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                                        saveGroupSelection(CType(.RowData(i), Integer)) = True
                                    End If
                                Next i
                            End With
                        End If
                    End If
                    ' Both path types rebuild here every time, passing False as the last argument
                    ' where the output branch passes True. As a result, the restore always runs
                    ' when not loading.
                    If cmb_ProfilePathType.SelectedIndex = 0 Then
                        PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                        SetupProfileGrid()
                        goodListSetup = True
                    Else
                        PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False) ' Note: All or Output option changes to solver when others are not available so don't need to write list as all pipes
                        SetupProfileGrid()
                        goodListSetup = True
                    End If
                    If Not LoadFlag And goodListSetup Then
                        With chklst_ProfilePipes
                            For i = 1 To GlobalMod.MaxPipeIndex
                                If savePipeSelection(i) = True Then
                                    j = chklst_ProfilePipes.AFTListGetIndex(GlobalMod.PipeObj(i).Number)
                                    If j >= 0 Then .SetItemChecked(j, True)
                                End If
                            Next i
                        End With
                        ' Exit Try jumps past End Try, so DirtySet is still set when there is no
                        ' group collection.
                        If COMPDATA.WkspGroups Is Nothing Then Exit Try
                        If COMPDATA.WkspGroups.NumGroups > 0 Then
                            With GRD_ProfilePipes
                                For i = 1 To COMPDATA.WkspGroups.NumGroups
                                    If saveGroupSelection(i) = True Then
                                        For j = 1 To .Rows - 1
                                            If .RowData(j) = i Then .Cell(CellPropertySettings.flexcpChecked, j, 0, j, 0) = CellCheckedSettings.flexChecked
                                        Next j
                                    End If
                                Next i
                            End With
                        End If
                    End If

                Catch ex
                End Try
                DirtySet = True
            End If

            ' ValidateMe runs once for whichever button became checked.
            ValidateMe()
        End If
    End Sub

    ''' <summary>
    ''' Only indices 1 and 3 change the list. For index 1, the blocks at 159 and 220 both run in
    ''' turn, and only the second sets DirtySet. Any other index goes straight to ValidateMe.
    ''' </summary>
    Private Sub cmb_ProfieMaxMin_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_ProfileMaxMin.SelectedIndexChanged
        Dim i As Integer, j As Integer, goodListSetup As Boolean, savePipeSelection() As Boolean, saveGroupSelection() As Boolean
        Dim ex As Exception
        If cmb_ProfileMaxMin.SelectedIndex = 1 Then
            goodListSetup = False
            If Not (LoadFlag) Then
                ReDim savePipeSelection(GlobalMod.MaxPipeIndex)
                With chklst_ProfilePipes
                    For i = 0 To chklst_ProfilePipes.Items.Count - 1
                        Try
                            ' Here the item's Value is used directly as the pipe index. The length
                            ' test skips values past MaxPipeIndex; for example, a Value of 12 with
                            ' a Length of 11 is not saved. The Catch handles values that cannot be
                            ' converted.
                            If savePipeSelection.Length > chklst_ProfilePipes.Items(i).Value Then
                                savePipeSelection(chklst_ProfilePipes.Items(i).Value) = .GetItemChecked(i)
                            End If
                        Catch ex
                            ' could fail of cantains is empty so don't need to debug log the error
                        End Try
                    Next
                End With
                If COMPDATA.WkspGroups.NumGroups > 0 Then
                    ReDim saveGroupSelection(COMPDATA.WkspGroups.NumGroups)
                    With GRD_ProfilePipes
                        For i = 1 To .Rows - 1 'Loop through our group data grid and see if we need to highlight the checked box!
                            If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                                saveGroupSelection(CType(.RowData(i), Integer)) = True
                            End If
                        Next
                    End With
                End If
            End If
            ' The list is rebuilt only when the output animation is chosen and the output lacks
            ' all stations, or, for path type 0, when the list is empty. Otherwise goodListSetup
            ' stays False and the checks are left as they are.
            If cmb_ProfilePathType.SelectedIndex = 0 Then
                If ((Opt_ProfileAnimateOutput.Checked = True And AllStationsInOutput = False)) Or (chklst_ProfilePipes.Items.Count = 0) Then
                    PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    goodListSetup = True
                End If
            Else
                If (Opt_ProfileAnimateOutput.Checked = True And AllStationsInOutput = False) Then
                    PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    goodListSetup = True
                End If
            End If
            If Not LoadFlag And goodListSetup Then
                With chklst_ProfilePipes
                    For i = 1 To GlobalMod.MaxPipeIndex
                        If savePipeSelection(i) = True Then
                            ' The lookup uses the pipe index i itself, not PipeObj(i).Number as
                            ' the animate handler does.
                            j = chklst_ProfilePipes.AFTListGetIndex(i)
                            If j >= 0 Then .SetItemChecked(j, True)
                        End If
                    Next
                End With
                If COMPDATA.WkspGroups.NumGroups > 0 Then
                    With GRD_ProfilePipes
                        For i = 1 To COMPDATA.WkspGroups.NumGroups
                            If saveGroupSelection(i) = True Then
                                For j = 1 To .Rows - 1
                                    If .RowData(j) = i Then .Cell(CellPropertySettings.flexcpChecked, j, 0, j, 0) = CellCheckedSettings.flexChecked
                                Next
                            End If
                        Next i
                    End With
                End If
            End If
        End If
        ' This second index-1 block repeats the save, rebuild and restore using the list as it
        ' stands after the first block.
        If cmb_ProfileMaxMin.SelectedIndex = 1 Then
            goodListSetup = False
            If Not (LoadFlag) Then
                ReDim savePipeSelection(GlobalMod.MaxPipeIndex)
                With chklst_ProfilePipes
                    For i = 0 To chklst_ProfilePipes.Items.Count - 1
                        Try
                            If savePipeSelection.Length > chklst_ProfilePipes.Items(i).Value Then
                                savePipeSelection(chklst_ProfilePipes.Items(i).Value) = .GetItemChecked(i)
                            End If
                        Catch ex
                            ' could fail of cantains is empty so don't need to debug log the error
                        End Try
                    Next
                End With
                If COMPDATA.WkspGroups.NumGroups > 0 Then
                    ReDim saveGroupSelection(COMPDATA.WkspGroups.NumGroups)
                    With GRD_ProfilePipes
                        For i = 1 To .Rows - 1 'Loop through our group data grid and see if we need to highlight the checked box!
                            If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                                saveGroupSelection(CType(.RowData(i), Integer)) = True
                            End If
                        Next
                    End With
                End If
            End If
            If cmb_ProfilePathType.SelectedIndex = 0 Then
                If ((Opt_ProfileAnimateOutput.Checked = True And AllStationsInOutput = False)) Or (chklst_ProfilePipes.Items.Count = 0) Then
                    PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    goodListSetup = True
                End If
            Else
                If (Opt_ProfileAnimateOutput.Checked = True And AllStationsInOutput = False) Then
                    PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    goodListSetup = True
                End If
            End If
            If Not LoadFlag And goodListSetup Then
                With chklst_ProfilePipes
                    For i = 1 To GlobalMod.MaxPipeIndex
                        If savePipeSelection(i) = True Then
                            j = chklst_ProfilePipes.AFTListGetIndex(i)
                            If j >= 0 Then .SetItemChecked(j, True)
                        End If
                    Next
                End With
                If COMPDATA.WkspGroups.NumGroups > 0 Then
                    With GRD_ProfilePipes
                        For i = 1 To COMPDATA.WkspGroups.NumGroups
                            If saveGroupSelection(i) = True Then
                                For j = 1 To .Rows - 1
                                    If .RowData(j) = i Then .Cell(CellPropertySettings.flexcpChecked, j, 0, j, 0) = CellCheckedSettings.flexChecked
                                Next
                            End If
                        Next i
                    End With
                End If
            End If
            'Since we are using the transient output to build the list we actually need to dirty here because the list will change!
            DirtySet = True
        End If
        ' The index 3 block has no length guard before writing to the array; a Value outside the
        ' array raises an error that the Try swallows.
        If cmb_ProfileMaxMin.SelectedIndex = 3 Then
            goodListSetup = False
            If Not (LoadFlag) Then
                ReDim savePipeSelection(GlobalMod.MaxPipeIndex)
                With chklst_ProfilePipes
                    For i = 0 To chklst_ProfilePipes.Items.Count - 1
                        Try
                            savePipeSelection(chklst_ProfilePipes.Items(i).Value) = .GetItemChecked(i)
                        Catch ex
                        End Try
                    Next
                End With
                If COMPDATA.WkspGroups.NumGroups > 0 Then
                    ReDim saveGroupSelection(COMPDATA.WkspGroups.NumGroups)
                    With GRD_ProfilePipes
                        For i = 1 To .Rows - 1 'Loop through our group data grid and see if we need to highlight the checked box!
                            If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                                saveGroupSelection(CType(.RowData(i), Integer)) = True
                            End If
                        Next
                    End With
                End If
            End If
            If cmb_ProfilePathType.SelectedIndex = 0 Then
                If ((Opt_ProfileAnimateOutput.Checked = True And AllStationsInOutput = False)) Or (chklst_ProfilePipes.Items.Count = 0) Then
                    PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    goodListSetup = True
                End If
            Else
                If (Opt_ProfileAnimateOutput.Checked = True And AllStationsInOutput = False) Then
                    PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    goodListSetup = True
                End If
            End If
            If Not LoadFlag And goodListSetup Then
                With chklst_ProfilePipes
                    For i = 1 To GlobalMod.MaxPipeIndex
                        If savePipeSelection(i) = True Then
                            j = chklst_ProfilePipes.AFTListGetIndex(i)
                            If j >= 0 Then .SetItemChecked(j, True)
                        End If
                    Next
                End With
                If COMPDATA.WkspGroups.NumGroups > 0 Then
                    With GRD_ProfilePipes
                        For i = 1 To COMPDATA.WkspGroups.NumGroups
                            If saveGroupSelection(i) = True Then
                                For j = 1 To .Rows - 1
                                    If .RowData(j) = i Then .Cell(CellPropertySettings.flexcpChecked, j, 0, j, 0) = CellCheckedSettings.flexChecked
                                Next
                            End If
                        Next i
                    End With
                End If
            End If
            DirtySet = True
        End If
        ' ValidateMe runs for every index, including those that change nothing.
        ValidateMe()
    End Sub
    ''' <summary>
    ''' There is no Handles clause, so this runs only if attached with AddHandler or called
    ''' directly. It does nothing when the steady-state box is unchecked.
    ''' </summary>
    Private Sub OPT_ParameterProfile_SteadyState_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer, j As Integer, goodListSetup As Boolean, savePipeSelection() As Boolean, saveGroupSelection() As Boolean
        If Not chk_ProfileSteadyState.Checked Then Exit Sub
        goodListSetup = False
        If Not (LoadFlag) Then
            ReDim savePipeSelection(GlobalMod.MaxPipeIndex)
            With chklst_ProfilePipes
                For i = 0 To chklst_ProfilePipes.Items.Count - 1
                    Try
                        ' A Value that is out of range or not numeric is swallowed here, which
                        ' drops that pipe's saved check.
                        savePipeSelection(chklst_ProfilePipes.Items(i).Value) = .GetItemChecked(i)
                    Catch ex As Exception
                    End Try
                Next
            End With
            If COMPDATA.WkspGroups.NumGroups > 0 Then
                ReDim saveGroupSelection(COMPDATA.WkspGroups.NumGroups)
                With GRD_ProfilePipes
                    For i = 1 To .Rows - 1 'Loop through our group data grid and see if we need to highlight the checked box!
                        If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                            saveGroupSelection(CType(.RowData(i), Integer)) = True
                        End If
                    Next
                End With
            End If
        End If

        ' The rebuild rules are the same as in the max/min handler: rebuild for the output
        ' animation without all stations, or for an empty pipe list.
        If cmb_ProfilePathType.SelectedIndex = 0 Then
            If ((Opt_ProfileAnimateOutput.Checked = True And AllStationsInOutput = False) Or chklst_ProfilePipes.Items.Count = 0) Then
                PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                SetupProfileGrid()
                goodListSetup = True
            End If
        Else
            If (Opt_ProfileAnimateOutput.Checked = True And AllStationsInOutput = False) Then
                PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                SetupProfileGrid()
                goodListSetup = True
            End If
        End If
        ' Restore is by pipe index, as in the max/min handler, and groups are restored by matching
        ' RowData.
        If Not LoadFlag And goodListSetup Then
            With chklst_ProfilePipes
                For i = 1 To GlobalMod.MaxPipeIndex
                    If savePipeSelection(i) = True Then
                        j = chklst_ProfilePipes.AFTListGetIndex(i)
                        If j >= 0 Then .SetItemChecked(j, True)
                    End If
                Next
            End With
            If COMPDATA.WkspGroups.NumGroups > 0 Then
                With GRD_ProfilePipes
                    For i = 1 To COMPDATA.WkspGroups.NumGroups
                        If saveGroupSelection(i) = True Then
                            For j = 1 To .Rows - 1
                                If .RowData(j) = i Then .Cell(CellPropertySettings.flexcpChecked, j, 0, j, 0) = CellCheckedSettings.flexChecked
                            Next
                        End If
                    Next i
                End With
            End If
        End If
        ' The checkbox Tag is set to the steady-state parameter value after the list work. Unlike
        ' the other handlers, this one does not call ValidateMe.
        chk_ProfileSteadyState.Tag = GlobalMod.paramValEnum.paramValSteadyState
        DirtySet = True

    End Sub

#Region " Select List... Button "

    ''' <summary>
    ''' Select All for either path type. When the form is not yet dirty, the selection is stored
    ''' before the change and compared afterwards. DirtySet therefore becomes True only if something
    ''' actually changed, and an already dirty form stays dirty.
    ''' </summary>
    Private Sub BTN_SelectListProfile_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ProfilePipesSelectList_All.Click
        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0 ' Hydraulic Pipes
                If DirtySet = False Then
                    CommonControls.StoreListSelections(chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
                End If
                ' SelectList with 0 and False is applied to the pipe checklist. Its effect is
                ' judged only by the comparison that follows.
                SelectList(0, chklst_ProfilePipes, False)
                If DirtySet = False Then
                    DirtySet = CommonControls.CheckListSelectionChanged(chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
                End If

            Case 1 ' Planning Groups
                ' A grid holding only its header row has no groups to select, and the handler
                ' returns without calling ValidateMe.
                If GRD_ProfilePipes.Rows <= 1 Then Exit Sub
                If DirtySet = False Then
                    ' This is not how we should do selections via the grid, but it works here!
                    CommonControls.StoreGridSelections(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
                End If
                With GRD_ProfilePipes
                    ' One call checks column 0 for every data row, from row 1 to Rows-1.
                    .Cell(CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = CellCheckedSettings.flexChecked
                End With
                If DirtySet = False Then
                    DirtySet = CommonControls.CheckGridSelectionChanged(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
                End If
        End Select

        ' Validation runs after either path type so the form reflects the new selection.
        ValidateMe()
    End Sub

#End Region

End Class
