' Event handlers for a graph data form that build the lists of transient junctions and pipe
' stations to plot, clear or remove entries, bulk-select items in checked lists, and show help
' text for the current usage mode. The handlers share the form flags DirtySet, DirtyLegend and
' DirtyGraphTitle, and most of them finish by calling ValidateMe after the flags are updated. The
' junction path has an order of its own: it snapshots the parameter tree's graph settings and the
' two parameter combo selections before reloading the parameter boxes, then restores them. Option
' Compare Text makes the string comparisons in this file case-insensitive, including the Select
' Case on node Tag prefixes in AddNode.
Option Compare Text

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Subs Independent Of Form"

    ''' <summary>
    ''' Adds the junction highlighted in the selection list to the plotted junction list, or only
    ''' selects it if its text is already there. The parameter tree is reset only when the new
    ''' junction's type differs from the type recorded in the list Tag. When the tree is kept, the
    ''' earlier parameter choices and per-node graph settings are put back after the parameter boxes
    ''' reload.
    ''' </summary>
    Private Sub BTN_AddJunction_Click(
                ByVal eventSender As Object,
                ByVal eventArgs As EventArgs) _
                Handles btn_TransientJunctionsAddJunction.Click
        Dim i As Integer
        Dim Index As Integer
        Dim Index2 As Integer
        Dim NewJunctionString As String
        Dim DoNotDirtyTree As Boolean

        ' With nothing highlighted in the selection list there is no junction to add.
        If lst_TransientJunctionsSelect.SelectedIndex < 0 Then Exit Sub

        Index = JctIndexFromTag(lst_TransientJunctionsSelect.
                                  SelectedItem.Value)

        ' don't force clear unless different types are selected
        NewJunctionString = JctObj(Index).NumberAndName(True, 1, False)
        ' DoNotDirtyTree decides whether the parameter tree and its graph settings survive this
        ' add.
        DoNotDirtyTree = False

        ' Duplicates are matched on the full number-and-name text, so a junction already in the
        ' list is selected again rather than added twice.
        If ItemIsInList(lst_TransientJunctions, NewJunctionString) Then
            lst_TransientJunctions.AFTListSetSelectedItem(
                NewJunctionString, True)
        Else

            ' An empty list also goes down the clearing branch, so the graph title is marked dirty
            ' for the first junction added.
            If ListHasDifferentJctType(lst_TransientJunctions, Index) _
                Or lst_TransientJunctions.Items.Count = 0 Then
                lst_TransientJunctions.AFTList.Clear()
                DirtyGraphTitle = True
            Else
                DoNotDirtyTree = True
            End If

            ' The Tag holds the type of the last junction added (set below). A matching type keeps
            ' the tree even after the list was cleared. For example, if the list was emptied but
            ' the Tag still equals the new junction's type, the title is dirtied and the tree is
            ' kept.
            If lst_TransientJunctions.Tag.ToString =
               JctObj(Index).JctType.ToString Then
                DoNotDirtyTree = True
            End If

            If DoNotDirtyTree Then GoTo SkipClearTree

            ' Instead of deleting the index - just remove all children
            For i = Me.tvw_TransientJunctionParameters.tvw_Params.
                Nodes.Count - 1 To 1 Step -1
                Me.tvw_TransientJunctionParameters.tvw_Params.Nodes.RemoveAt(i)
            Next i

            Me.tvw_TransientJunctionParameters.tvw_Params.Nodes.Item(0).Nodes.
                Clear() ' clear the all series

            Me.tvw_TransientJunctionParameters.ResizeTree()

SkipClearTree:
            ' The item shows the number-and-name text and carries the junction Number as its
            ' value.
            lst_TransientJunctions.AFTListAdd(
                NewJunctionString,
                JctObj(Index).Number)

            ' Records this junction's type so the next add can tell whether the type changed.
            lst_TransientJunctions.Tag = JctObj(Index).JctType

            DirtyLegend = True

            ' Clearing the highlight means the same junction cannot be added again without a fresh
            ' selection.
            lst_TransientJunctionsSelect.SelectedIndex = -1
            btn_TransientJunctionsRemoveJunction.Enabled = True

            ' Index and Index2 are reused here to hold the current parameter values, so
            ' JctObj(Index) no longer refers to the added junction after this line. The tree
            ' settings are captured before LoadParameterListBoxes can change anything.
            Index = cmb_TransientJunctionsParameter.AFTListSelectedValue
            Index2 = cmb_TransientJunctionsParameterY2.AFTListSelectedValue
            Dim YNewSettings As New List(Of GraphMultiParms)
            YNewSettings.AddRange(tvw_TransientJunctionParameters.GetGraphs(
                                      False))

            LoadParameterListBoxes(
                formusageEnum.formusageTransientWHJctData)

            ' Each combo defaults to its first entry, and only when it has entries, so an empty
            ' box is never given index 0.
            With cmb_TransientJunctionsParameter
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With

            With cmb_TransientJunctionsParameterY2
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With


            ' Top-level node i gets YNewSettings(i), so the snapshot must hold at least as many
            ' entries as the tree has top-level nodes.
            If DoNotDirtyTree Then
                cmb_TransientJunctionsParameter.AFTListSetSelectedItem(
                    Index, True)
                cmb_TransientJunctionsParameterY2.AFTListSetSelectedItem(
                    Index2, True)
                For i = 0 To tvw_TransientJunctionParameters.tvw_Params.
                    Nodes.Count - 1
                    tvw_TransientJunctionParameters.TreeNodeSetData(
                        tvw_TransientJunctionParameters.tvw_Params.Nodes(i),
                        YNewSettings(i))
                Next
            End If

            ' The dirty flag is set before ValidateMe so validation sees the change.
            DirtySet = True
            ValidateMe()

        End If

    End Sub '

    Private Sub LoadParameterListBoxes(
        Optional ByRef LoadType As formusageEnum = formusageEnum.formusageAll)

    End Sub '

#Region "Updated 3/2/2010"

    ''' <summary>
    ''' Refills the junction selection list in sorted order, keeping only junctions whose
    ''' TransientOutput flag is set. Each item shows the number-and-name text and carries the
    ''' junction Number as its value, matching what the add-junction handler expects.
    ''' </summary>
    Private Sub LoadJctsIntoTree()
        Dim JctCount As Integer
        ' The loop reads positions 1 through MaxJctIndex, so after SortedObjects returns this
        ' array must hold at least MaxJctIndex + 1 entries. Position 0 is not read.
        Dim SortedIndex() As Integer = New Integer() {0, 0}
        Dim i As Integer

        ' load components under lst_TransientJunctionsSelect
        Call SortedObjects(COMPDATA.objtypesEnum.objtypeJct,
                           CommonSort.sortsetEnum.sortsetAll,
                           MaxJctIndex, SortedIndex, 0)

        lst_TransientJunctionsSelect.AFTList.Clear()

        With lst_TransientJunctionsSelect
            For JctCount = 1 To MaxJctIndex
                i = SortedIndex(JctCount)
                If JctObj(i).TransientOutput Then
                    .AFTListAdd(JctObj(i).NumberAndName(True, 1, False),
                                JctObj(i).Number)
                End If
            Next
            ' When no junction qualifies, two placeholder rows with value -1 are shown and the add
            ' button is disabled so they cannot be added.
            If .Items.Count = 0 Then
                .AFTListAdd("No junction data saved.", -1)
                .AFTListAdd("  (See Transient Control window)", -1)
                btn_TransientJunctionsAddJunction.Enabled = False
            End If
        End With


    End Sub '

    Private Sub LoadPipeSectionsIntoPFATree()

    End Sub '

    Private Sub LoadPipeSectionsIntoTree()

    End Sub

#End Region ' Updated 3/2/2010

    ''' <summary>
    ''' Adds the pipe-station node selected in the pipe tree to the transient pipe list, then
    ''' enables removal.
    ''' </summary>
    Private Sub BTN_AddPipe_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
        Handles btn_TransientPipeSelectAddPipe.Click

        AddNode(TVW_TransientPipeSelect.SelectedNode, lst_TransientPipeSections)

        btn_TransientPipeSelectRemovePipe.Enabled = True
        ValidateMe()

    End Sub '

    ''' <summary>
    ''' Turns a pipe tree node into a list entry. The Tag holds a two-letter kind prefix, then the
    ''' pipe index in the six characters after it. For example, Tag "pe000012" gives PipeIndex 12,
    ''' label "Outlet" and value -NSections of pipe 12. A null node or an unknown prefix adds
    ''' nothing.
    ''' </summary>
    Public Sub AddNode(ByVal node As TreeNode,
                       ByVal list As AFTListBox)
        Dim FormatStr As String
        Dim PipeIndex As Integer
        Dim Location As Integer
        Dim AddStationLabel As String

        If node Is Nothing Then Exit Sub

        ' Characters 2 to 7 must be digits, or the conversion throws.
        PipeIndex = CType(node.Tag.Substring(2, 6), Integer)
        Select Case node.Tag.Substring(0, 2)
            Case "pi"
                Location = 0
                AddStationLabel = "Inlet"
            Case "pe"
                ' The outlet is stored as the negated section count, which keeps its value apart
                ' from the inlet's 0 and from station entries.
                Location = -PipeObj(PipeIndex).NSections
                AddStationLabel = "Outlet"
            Case "po"
                ' A "po" Tag of nine characters or fewer carries no station number, so the node is
                ' ignored.
                If node.Tag.Length <= 9 Then Exit Sub
                Location = RightX(node.Tag, 9)
                AddStationLabel = ToSTR(Location)
                ' If PFA list, change name to Inlet or Outlet
                If list Is lst_PFAPipeStationSelected Then
                    If Location = 0 Then

                        AddStationLabel = "Inlet"
                    ElseIf Location = PipeObj(PipeIndex).NSections Then
                        AddStationLabel = "Outlet"
                    End If
                End If

            Case Else
                Exit Sub
        End Select

        ' The entry text is "P", the pipe Number as given by ToSTR, a tab, then the station label;
        ' this text is also the duplicate key.
        FormatStr = "P" _
                    & ToSTR(PipeObj(PipeIndex).Number) _
                    & vbTab _
                    & AddStationLabel

        ' An existing entry is not added again, and the legend is only dirtied when something new
        ' is added.
        If ItemIsInList(list,
                 FormatStr) Then
            ' item is in list
        Else
            list.AFTListAdd(FormatStr, Location)
            DirtyLegend = True
        End If

        ' The entry is selected whether it was just added or already present, and DirtySet is
        ' raised in both cases.
        list.AFTListSetSelectedItem(FormatStr, True)

        DirtySet = True

    End Sub '

    ''' <summary>
    ''' Closes the transient output file before the dialog closes with a Cancel result.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)

        ' No error handling
        TransOutFile.CloseFile(False)

        DialogResult = DialogResult.Cancel
        Close()

    End Sub '

    ''' <summary>
    ''' Clearing leaves nothing to select, so the remove button is disabled as well.
    ''' </summary>
    Private Sub BTN_ClearJunctions_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles btn_TransientJunctionsClearJunctions.Click
        lst_TransientJunctions.AFTList.Clear()
        btn_TransientJunctionsRemoveJunction.Enabled = False
        DirtySet = True
        ValidateMe()
    End Sub '

    Private Sub BTN_ClearPipes_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles btn_TransientPipeSelectClearPipes.Click
        lst_TransientPipeSections.AFTList.Clear()
        btn_TransientPipeSelectRemovePipe.Enabled = False
        DirtySet = True
        ValidateMe()
    End Sub '

    Private Sub BTN_ForceDefault_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles btn_ForcesComponentsDefault.Click

    End Sub '

    ''' <summary>
    ''' Maps a selection choice onto a list. Index 0 passes -1 to ListSelect, the value the
    ''' select-all handlers use. Index 1 passes 0, the value the select-none handlers use. Index 2
    ''' passes 1. Index 3 passes 2 for pipe lists and 3 for junction lists. Index 4 opens the
    ''' special selection dialog for junctions or pipes. Any other value changes nothing.
    ''' </summary>
    Private Sub SelectList(ByRef Index As Integer,
                           ByRef List1 As AFTCheckedListBox,
                           Optional ByRef IsJctListBox As Boolean = False)
        Dim i As Integer
        ' UseListValue is never set True in this method, so dialog items are always matched to
        ' List1 through the object's Number, not the raw dialog value.
        Dim UseListValue As Boolean = False

        ' Index = 0 selects all
        Select Case Index
            Case 0
                ListSelect(-1, List1, UseListValue)
                Exit Sub
            Case 1
                ListSelect(0, List1, UseListValue)
                Exit Sub
            Case 2 ' Non Valve, if pipe
                ListSelect(1, List1, UseListValue)
                Exit Sub
            Case 3 'Non control valves
                If IsJctListBox = False Then
                    ListSelect(2, List1, UseListValue)
                Else
                    ListSelect(3, List1, UseListValue)
                End If
                Exit Sub
            Case 4
                If IsJctListBox = True Then GoTo ChooseJcts
                GoTo ChoosePipes
        End Select

        Exit Sub

' The junction path copies List1's highlighted selection into the dialog's check marks. After OK
' it writes the checks back as highlighted selection.
ChooseJcts:
        Dim Temp As Integer
        Dim ListIndex As Integer

        Dim form As SelectSpecialForm = New SelectSpecialForm()
        With form
            .AllowOnlyObjType = 1
            For i = 0 To .LST_ShowJcts.Items.Count - 1
                Temp = .LST_ShowJcts.Items(i).Value
                ' which index to list 1
                If UseListValue Then
                    ListIndex = List1.AFTListGetIndex(Temp)
                Else
                    ListIndex = List1.AFTListGetIndex(
                                         JctObj(Temp).Number)
                End If

                ' Dialog items whose junction has no entry in List1 (any index outside 0 to Count
                ' - 1) are skipped.
                If ListIndex >= 0 And ListIndex <= List1.Items.Count - 1 Then
                    If List1.GetSelected(ListIndex) Then
                        .LST_ShowJcts.SetItemChecked(i, True)
                    Else
                        .LST_ShowJcts.SetItemChecked(i, False)
                    End If
                End If
            Next

            If form.ShowDialog() = DialogResult.OK Then
                ' The list is hidden while each item is set and shown again afterwards.
                List1.Visible = False
                For i = 0 To .LST_ShowJcts.Items.Count - 1
                    Temp = .LST_ShowJcts.Items(i).Value
                    ' which index to list 1
                    If UseListValue Then
                        ListIndex = List1.AFTListGetIndex(Temp)
                    Else
                        ListIndex = List1.AFTListGetIndex(
                                             JctObj(Temp).Number)
                    End If

                    If ListIndex >= 0 And ListIndex <= List1.Items.Count - 1 Then
                        If .LST_ShowJcts.GetItemChecked(i) Then
                            List1.SetSelected(ListIndex, True)
                        Else
                            List1.SetSelected(ListIndex, False)
                        End If


                    End If
                Next


                List1.SelectedIndex = -1
                List1.Visible = True
            End If
        End With
        ' The dialog is disposed whether or not the user pressed OK.
        form.Dispose()
        Exit Sub

' Unlike the junction path, the pipe path reads and writes List1's check marks instead of its
' highlighted selection.
ChoosePipes:
        Dim formP As New SelectSpecialForm
        With formP
            .AllowOnlyObjType = 2
            ' set selected pipes
            For i = 0 To .LST_ShowPipes.Items.Count - 1
                Temp = .LST_ShowPipes.Items(i).Value
                ' which index to list 1
                If UseListValue Then
                    ListIndex = List1.AFTListGetIndex(Temp)
                Else
                    ListIndex = List1.AFTListGetIndex(
                                         PipeObj(Temp).Number)
                End If

                If ListIndex >= 0 And ListIndex <= List1.Items.Count - 1 Then
                    If List1.GetItemChecked(ListIndex) Then
                        .LST_ShowPipes.SetItemChecked(i, True)
                    Else
                        .LST_ShowPipes.SetItemChecked(i, False)
                    End If
                End If
            Next

            If formP.ShowDialog() = DialogResult.OK Then
                List1.Visible = False
                For i = 0 To .LST_ShowPipes.Items.Count - 1
                    Temp = .LST_ShowPipes.Items(i).Value
                    ' which index to list 1
                    If UseListValue Then
                        ListIndex = List1.AFTListGetIndex(Temp)
                    Else
                        ListIndex = List1.AFTListGetIndex(
                                             PipeObj(Temp).Number)
                    End If

                    If ListIndex >= 0 And ListIndex <= List1.Items.Count - 1 Then
                        If .LST_ShowPipes.GetItemChecked(i) Then
                            List1.SetItemChecked(ListIndex, True)
                        Else
                            List1.SetItemChecked(ListIndex, False)
                        End If
                    End If
                Next

                List1.SelectedIndex = -1
                List1.Visible = True
            End If
        End With
        formP.Dispose()
        Exit Sub

    End Sub '

    Private Sub BTN_IncludeFriction_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)



    End Sub

    ''' <summary>
    ''' Chooses the help text for the form's current usage type and shows it with an OK button and
    ''' an exclamation icon.
    ''' </summary>
    Private Sub BTN_Info_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim Msg As String

        Select Case mFormUsageType
            Case formusageEnum.formusagePumpSystemCurve
                Msg _
                    = "Compressor/Fan curves are plotted against " _
                      + "System Resistance curves for single " _
                      + "compressor/fan or groups of compressor/fans. " _
                      + "To Create the system curve, the compressor/fan " _
                      + "flow rate is varied over the specified range by " _
                      + "treating it as an assigned flow compressor/fan. " _
                      + "The same limitations therefore exist as if the " _
                      + "user modeled the compressor/fan as an assigned " _
                      + "flow. Specifically , there must be sufficient " _
                      + "reference pressures. See Help for more information."

            Case formusageEnum.formusageGraphSystemCurve
                Msg = "System curves for a single junction connected to a " _
                      + "single pipe. To create the system curve, " _
                      + "the selected junction flow rate is varied over " _
                      + "the specified range. See Help for more information."

            Case formusageEnum.formusageTransientWHPipeData
                Msg = "Plots the data for selected pipe stations as it " _
                      + "varies with time. Select the pipe stations you " _
                      + "want to plot and add them to the list. The pipe " _
                      + "stations available are those selected in the " _
                      + "Transient Control window."

            Case formusageEnum.formusageTransientWHJctData
                Msg = "Plots the data for a selected junction as it varies " _
                      + "with time. Select the junction you want to plot " _
                      + "and add it to the list. The junctions available " _
                      + "are those selected in the Transient Control window."

            Case formusageEnum.formusageGraphProfile
                Msg = "The flow path is specified by selecting the pipes " _
                      + "that comprise the path. The path must be " _
                      + "continuous. Multiple parameters can be plotted " _
                      + "together if parameters are of same type (e.g., all " _
                      + "pressures). Results are plotted against flow length."
            Case formusageEnum.formusageGraphGradeline
                Msg = "The EGL, HGL and elevation profiles are plotted " _
                      + "along a flow path. The flow path is specified by " _
                      + "selecting the pipes that comprise the path. The " _
                      + "path must be continuous. Results are plotted " _
                      + "against flow length."
            Case formusageEnum.formusageGraphSolutions
                Msg = "Choose the specific pipes or junctions of interest " _
                      + "then select which parameters to graph. Multiple " _
                      + "parameters can be plotted together if parameters " _
                      + "are of same type (e.g., all pressures). " _
                      + "Results are plotted against pipe or junction number."
            Case formusageEnum.formusageTransientXTSData
                Msg = "Plots the data for a selected pipe or junction " _
                      + "parameter as it varies with time. Select the " _
                      + "pipes or junctions you want to plot and add it to " _
                      + "the list. The junctions available are those " _
                      + "selected in the Transient Control window."
            Case formusageEnum.formusageGraphSlurrySystemCurve
                Msg = "Plots the system curve for a slurry in a single " _
                      + "path of pipes. See Help for more information."
            Case formusageEnum.formusageTransientWHForceData
                Msg = "Plots the force data for selected force sets " _
                      + "as they vary with time. Select the force sets " _
                      + "you want to plot from the list. The force sets " _
                      + "available are those defined in the Transient Control window."

        End Select

        ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me,
                    -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub  ' BTN_Info_Click


    ''' <summary>
    ''' Removes the highlighted junction and marks the legend dirty. If no selection remains
    ''' afterwards, removal is disabled. DirtySet is raised even when nothing was removed.
    ''' </summary>
    Private Sub BTN_RemoveJunction_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles btn_TransientJunctionsRemoveJunction.Click
        With lst_TransientJunctions
            If .SelectedIndex >= 0 Then
                .AFTList.Remove(CType(.SelectedItem, AFTListItem))
                DirtyLegend = True
            End If
            If .SelectedIndex < 0 Then _
                btn_TransientJunctionsRemoveJunction.Enabled = False
        End With
        DirtySet = True
        ValidateMe()
    End Sub '

    ''' <summary>
    ''' Same as junction removal, except that ValidateMe runs before DirtySet is set, so validation
    ''' sees the earlier flag value.
    ''' </summary>
    Private Sub BTN_RemovePipe_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles btn_TransientPipeSelectRemovePipe.Click
        With lst_TransientPipeSections
            If .SelectedIndex >= 0 Then
                .AFTList.Remove(CType(.SelectedItem, AFTListItem))
                DirtyLegend = True
            End If
            If .SelectedIndex < 0 Then _
                btn_TransientPipeSelectRemovePipe.Enabled = False
        End With
        ValidateMe()
        DirtySet = True
    End Sub '

    ''' <summary>
    ''' While the form is still clean, the current check state is stored in
    ''' NumSelectedObjects/SelectedObjects before selecting none. It is then compared afterwards, so
    ''' DirtySet becomes true only if CheckListSelectionChanged reports a change. Once DirtySet is
    ''' true, both steps are skipped.
    ''' </summary>
    Private Sub BTN_SelectNonePumpSystemControlValves_Click(
        ByVal eventSender As Object,
        ByVal eventArgs As EventArgs) _
        Handles btn_PvSSelectNoneControlValves.Click
        If Not DirtySet Then _
            StoreListSelections(chklst_PvSControlValves,
                                NumSelectedObjects,
                                SelectedObjects)
        ListSelect(0, chklst_PvSControlValves, True)

        If Not DirtySet Then _
            DirtySet = CheckListSelectionChanged(chklst_PvSControlValves,
                                                 NumSelectedObjects,
                                                 SelectedObjects)
    End Sub '

    ''' <summary>
    ''' Opens help topic 607.
    ''' </summary>
    Private Sub BTN_PumpSystemCurveGenerationHelp_Click(
        ByVal eventSender As Object,
        ByVal eventArgs As EventArgs)
        Get_Help(607)
    End Sub '

    Private Sub BTN_SelectAllPumpSystemControlValves_Click(
        ByVal eventSender As Object,
        ByVal eventArgs As EventArgs) _
        Handles btn_PvSSelectAllControlValves.Click


        If Not DirtySet Then _
            StoreListSelections(chklst_PvSControlValves,
                                NumSelectedObjects,
                                SelectedObjects)
        ListSelect(-1, chklst_PvSControlValves, True)

        If Not DirtySet Then _
            DirtySet = CheckListSelectionChanged(chklst_PvSControlValves,
                                                 NumSelectedObjects,
                                                 SelectedObjects)

    End Sub '

    ''' <summary>
    ''' Selects every pump using the same store-then-compare dirty check as the valve handlers. It
    ''' then resets the highlight to the first pump, if any. Next it recomputes the automatic flow
    ''' range when that option is checked. Finally it calls the pump selection-changed handler
    ''' directly with Nothing arguments, so that handler must accept a null sender and args.
    ''' </summary>
    Private Sub BTN_SelectAllPumpSystemPumps_Click(
        ByVal eventSender As Object,
        ByVal eventArgs As EventArgs) _
        Handles btn_PvSSelectAllPumps.Click


        If Not DirtySet _
            Then StoreListSelections(chklst_PvSMultiplePumps,
                                     NumSelectedObjects,
                                     SelectedObjects)

        ListSelect(-1, chklst_PvSMultiplePumps, True)

        ' hack to stop the selected index changed event from firing
        chklst_PvSMultiplePumps.SelectedItems.Clear()
        If chklst_PvSMultiplePumps.Items.Count > 0 Then _
            chklst_PvSMultiplePumps.SelectedIndex = 0
        ' hack

        If Not DirtySet Then _
            DirtySet = CheckListSelectionChanged(chklst_PvSMultiplePumps,
                                                 NumSelectedObjects,
                                                 SelectedObjects)

        If opt_PvSFlowRangeAutomatic.Checked Then _
            opt_PvSFlowRangeAutomatic_CheckedChanged(
                opt_PvSFlowRangeAutomatic,
                New EventArgs) ' force the update
        chklst_PvSMultiplePumps_SelectedIndexChanged(Nothing, Nothing) ' force update

    End Sub '

    ''' <summary>
    ''' Clears every pump check with the same store-then-compare dirty check. The highlight is left
    ''' at -1 instead of the first pump. The flow-range and selection-changed handlers are then
    ''' called directly, as in the select-all case.
    ''' </summary>
    Private Sub BTN_SelectNonePumpSystemPumps_Click(
        ByVal eventSender As Object,
        ByVal eventArgs As EventArgs) _
        Handles btn_PvSSelectNonePumps.Click


        If Not DirtySet _
            Then StoreListSelections(chklst_PvSMultiplePumps,
                                     NumSelectedObjects,
                                     SelectedObjects)

        ListSelect(0, chklst_PvSMultiplePumps, True)


        ' hack to stop the selected index from firing
        chklst_PvSMultiplePumps.SelectedItems.Clear()
        chklst_PvSMultiplePumps.SelectedIndex = -1
        ' hack

        If Not DirtySet Then _
            DirtySet = CheckListSelectionChanged(chklst_PvSMultiplePumps,
                                                 NumSelectedObjects,
                                                 SelectedObjects)
        If opt_PvSFlowRangeAutomatic.Checked Then _
            opt_PvSFlowRangeAutomatic_CheckedChanged(
                opt_PvSFlowRangeAutomatic,
                New EventArgs) ' Force the update
        chklst_PvSMultiplePumps_SelectedIndexChanged(Nothing, Nothing)

    End Sub '

#End Region '  subs() independent of form

End Class ' GraphDataForm
