' Edits design alert sets on the design alert manager form. It builds a set's parameter list,
' saves the set into COMPDATA.DesignAlertMgr, deletes sets and picks which pipes, junctions or
' summary objects a set applies to. Edits go into the working copy FormDesignAlertSet, and a tree
' node click replaces that copy with a copy of a stored set. The save button either creates a new
' stored set or overwrites the one at CurrentDASetIndex, where 0 means the edit area holds a new
' set. UpdateDAObjectTags then turns the checked rows of LST_ShowPipesJcts into the target set's
' object tags and, for stored sets, into each object's usage record. LoadFlag is raised while
' lists or the edit area are being filled, so UpdateDAObjectTags returns without changing
' anything.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Friend Class DesignAlertMgrFrm
    Inherits Form

#Region "Design Alert Set Edit"


    Private Sub BTN_AddDA_Click(sender As System.Object, e As System.EventArgs) Handles BTN_AddDA.Click
        ' When EXE_Mode is True, a runtime error skips to the next statement and the rest of the
        ' handler keeps running; otherwise errors propagate to the caller as usual.
        If EXE_Mode Then On Error Resume Next

        Dim SelValue As Integer

        If CMB_AvailableDA.SelectedIndex < 0 Then Return    'No parameter is selected
        SelValue = CMB_AvailableDA.AFTListSelectedValue

        'get the current value
        If String.IsNullOrEmpty(TXT_DAValue.Text.Trim) Then Return
        ' The numeric test comes before the conversion, so text that is not a number ends the
        ' handler without adding anything and without changing the list.
        If Not IsNumeric(TXT_DAValue.Text) Then Return
        Dim CurrValue As Single = CommonNumbers.CSingle(TXT_DAValue.Text, False, False)

        Dim sUnits As String = CMB_DAUnits.Text.Trim

        If sUnits.Length = 0 Then sUnits = "None"     '"None" doesn't have a units setting

        Dim MinMax As MaxMinEnum

        ' Force sets encode their flag differently from the other object types. The base is
        ' MinFlag, a checked momentum box replaces it with 2, a checked friction box adds 1, and
        ' the sum is negated. With both boxes checked the stored flag is -3; with only momentum
        ' checked it is -2.
        If FormDesignAlertSet.DASetObjType = COMPDATA.objtypesEnum.objtypeForceSet Then
            MinMax = MaxMinEnum.MinFlag
            If CHK_IncMomentum.Checked Then MinMax = CType(2, MaxMinEnum)
            If CHK_IncFriction.Checked Then MinMax += 1
            MinMax = -MinMax
        Else
            If OPT_MinMaxDA_Minimum.Checked = True Then
                MinMax = MaxMinEnum.MinFlag
            Else
                MinMax = MaxMinEnum.MaxFlag
            End If
        End If

        'see if the selected parameter and value is already in the list
        Dim DAIndex As Integer = FormDesignAlertSet.AddDAParameter(SelValue, MinMax, CurrValue, sUnits)
        Dim tmpmsg As String

        ' A non-positive result from AddDAParameter means the parameter is already in the set. Its
        ' magnitude is the index of the existing entry, so a return of -3 updates
        ' DesignAlertParam(3) if the user agrees.
        If DAIndex <= 0 Then 'it is already in the list, let them know and ask if they want to update the value
            Dim sb As New Text.StringBuilder
            sb.Append("That design alert is alreay in the list. Would you like to update the value to ")
            sb.Append(CurrValue.ToString)
            sb.Append(" ")
            sb.Append(sUnits)
            sb.AppendLine("?")
            tmpmsg = sb.ToString
            ' Yes is the default button, so pressing Enter accepts the update.
            Dim DR As DialogResult = ShowMessage(tmpmsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            If DR = Windows.Forms.DialogResult.Yes Then    'update the value
                DAIndex = Math.Abs(DAIndex)
                FormDesignAlertSet.DesignAlertParam(DAIndex).Value = CurrValue
                FormDesignAlertSet.DesignAlertParam(DAIndex).Units = sUnits
                FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
            End If
            ' Whichever answer is given, the handler leaves here, so the option buttons and the
            ' value box keep what the user typed.
            Exit Sub
        End If
        ' Only a newly added parameter reaches here. The list is refreshed, the option goes back
        ' to Maximum and the value box is emptied, ready for the next entry.
        FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
        OPT_MinMaxDA_Maximum.Checked = True
        TXT_DAValue.Text = ""
    End Sub

    Private Sub BTN_RemoveDA_Click(sender As System.Object, e As System.EventArgs) Handles BTN_RemoveDA.Click
        Try
            If LST_DefinedDA.SelectedItems.Count = 0 Then Exit Sub
            ' The selected value of the defined list is used directly as the parameter index, and
            ' a non-positive value removes nothing. Any exception in this handler is caught and
            ' discarded.
            Dim DAIndex As Integer = LST_DefinedDA.AFTListSelectedValue
            If DAIndex <= 0 Then Exit Sub
            FormDesignAlertSet.RemoveDAParameter(DAIndex)
            FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BTN_ClearAllDA_Click(sender As System.Object, e As System.EventArgs) Handles BTN_ClearAllDA.Click
        Try
            ' Empties the working copy's parameter list and redraws the defined list; any
            ' exception is caught and discarded.
            FormDesignAlertSet.ClearAllDAParameters()
            FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ClearEditArea()
        ' LoadFlag stays raised while the text boxes and list are reset, so UpdateDAObjectTags
        ' makes no changes if it is reached in the meantime.
        LoadFlag = True
        TXT_DAName.Text = ""
        TXT_DAValue.Text = ""
        LST_DefinedDA.BindStart()
        LST_DefinedDA.BindEnd()
        'can't disable the listboxes cause otherwise there is no way to scroll them
        EnableControlsInContainer(Me, FRM_EditDA, False, False, True)
        LoadFlag = False
    End Sub


    'saves the design alert set in the edit area as a new or existing set
    Private Sub BTN_UpdateAddDA_Click(sender As System.Object, e As System.EventArgs) Handles BTN_UpdateAddDA.Click

        If String.IsNullOrWhiteSpace(TXT_DAName.Text) Then 'the name has to have something in it
            ShowMessage("Please enter a name for the Design Alert.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            TXT_DAName.Focus()
            Exit Sub
        End If

        ' When the working copy has no parameters but the value box has text, the user is offered
        ' the add handler. Whether they answer Yes or No, execution goes on to save the set below.
        ' Only an empty value box cancels the edit.
        If FormDesignAlertSet.NumDesignAlertParams = 0 Then     'there isn't any parameters in the list
            If TXT_DAValue.Text.Trim.Length > 0 Then     'there is a value in the edit area so see if they want to add it
                Dim DR As DialogResult = ShowMessage("There are no parameters in the list but there is a value in the edit area. Do you want to add that parameter to the list now?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If DR = Windows.Forms.DialogResult.Yes Then
                    BTN_AddDA_Click(BTN_AddDA, New EventArgs)   'add the parameters
                End If
            Else    'no new parameters and a blank value so just cancel the entire thing
                BTN_CancelEdit_Click(BTN_CancelEdit, New EventArgs)    'cancel what they are doing
                Exit Sub
            End If

        End If

        Dim sName As String = TXT_DAName.Text.Trim
        Dim ActionType As CDesignAlertSet.actiontypeEnum

        If OPT_AllParams.Checked Then
            ActionType = CDesignAlertSet.actiontypeEnum.actiontypeAll_AND
        Else
            ActionType = CDesignAlertSet.actiontypeEnum.actiontypeAny_OR
        End If

        ' CurrentDASetIndex 0 means the edit area holds a set that is not yet stored. A positive
        ' index means the edit overwrites the stored set with that index.
        If Me.CurrentDASetIndex = 0 Then  'it is a new set of design alerts
            'make sure the name isn't already used or empty (shouldn't happen)
            Dim DAIndex As Integer = COMPDATA.DesignAlertMgr.GetDAIndexFromName(sName)
            ' GetDAIndexFromName returning a positive index means another set already has the
            ' name, so the save stops and focus goes back to the name box.
            If DAIndex > 0 Then    'its already in the list so have them change it
                ShowMessage("That name is already used for a Design Alert. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                TXT_DAName.Focus()
                Exit Sub
            End If


            ' CreateNewDASet returns the new set's index, and the working copy's contents are then
            ' copied into that stored set.
            DAIndex = COMPDATA.DesignAlertMgr.CreateNewDASet(sName, FormDesignAlertSet.DASetObjType, ActionType)
            COMPDATA.DesignAlertMgr.DesignAlertSet(DAIndex).CopyMeFrom(FormDesignAlertSet, True, False)

            ' The new index must be stored before UpdateDAObjectTags runs. With CurrentDASetIndex
            ' still 0, the tags would go only to the working copy, and the pipe and junction usage
            ' records would not be updated.
            Me.CurrentDASetIndex = DAIndex
            UpdateDAObjectTags()
        Else    'existing set, make sure props are right (shouldn't really need to do this)
            With COMPDATA.DesignAlertMgr.DesignAlertSet(Me.CurrentDASetIndex)
                .DASetName = sName
                ' The object type comes from the working copy, as for a new set: the type combo's
                ' handler keeps it in step with the combo, and it holds a type the combo does not
                ' list.
                .DASetObjType = FormDesignAlertSet.DASetObjType
                .ActionType = ActionType
                COMPDATA.DesignAlertMgr.DesignAlertSet(Me.CurrentDASetIndex).CopyMeFrom(FormDesignAlertSet, True, False)
            End With
        End If

        ' Runs for both branches and writes into the stored set, because CurrentDASetIndex is now
        ' positive. It does nothing if LoadFlag is still raised.
        UpdateDAObjectTags()

        TVW_ExistingDAs.Enabled = True
        BTN_DeleteDesignAlert.Enabled = True
        BTN_OtherActions.Enabled = True

        BTN_OK.Enabled = True
        BTN_Cancel.Enabled = True

        ' The tree is rebuilt, and the saved set's node is found by the same key form that
        ' GetCurrentDAIndex parses. For example, set 12 has the key "da12".
        COMPDATA.DesignAlertMgr.FillDesignAlertTreeView(TVW_ExistingDAs, -1)

        Dim ThisNodeKey = "da" & Me.CurrentDASetIndex.ToString
        HighlightCurrentNode(TVW_ExistingDAs, ThisNodeKey)

        ClearEditArea()

        ' Setting Checked to False raises CheckedChanged only when the box was checked, so the
        ' handler is also called directly. This makes sure the form collapses and the edit frame
        ' is hidden even when the box was already unchecked.
        CHK_ShowMore.Checked = False
        CHK_ShowMore_CheckedChanged(CHK_ShowMore, New EventArgs)
        CHK_ShowMore.Enabled = True


        DirtyFlag = True
    End Sub

#End Region

#Region "Situation When a Design Alert is Selected in the Treeview"

    ''' <summary>
    ''' With no selected node, the tree itself is disabled along with the delete and other-actions
    ''' buttons. Saving a set in BTN_UpdateAddDA_Click enables them again.
    ''' </summary>
    Private Sub TVW_ExistingDAs_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_ExistingDAs.AfterSelect
        If TVW_ExistingDAs.SelectedNode IsNot Nothing Then
            TVW_ExistingDAs.Enabled = True
            BTN_DeleteDesignAlert.Enabled = True
            BTN_OtherActions.Enabled = True
        Else
            TVW_ExistingDAs.Enabled = False
            BTN_DeleteDesignAlert.Enabled = False
            BTN_OtherActions.Enabled = False
        End If
    End Sub

    Private Sub TVW_ExistingDAs_LostFocus(sender As Object, e As System.EventArgs) Handles TVW_ExistingDAs.LostFocus
    End Sub

    Private Sub BTN_OtherActions_Click(sender As System.Object, e As System.EventArgs) Handles BTN_OtherActions.Click
        With cmData
            ' Opens the cmData context menu at the button's left edge, one button height down, so
            ' it appears directly below the button.
            .Show(DirectCast(sender, Control), 0, DirectCast(sender, Button).Height)
        End With
    End Sub


    'Returns the design alert set index
    Private Function GetCurrentDAIndex(Optional NodeKey As String = "") As Integer
        ' Parses a node key of the form "da<set>" or "da<set>-<n>". For example, "da234-1" becomes
        ' "234-1", then "234", and 234 is returned. With no key and no selected node the function
        ' exits early and returns 0, which callers treat as no set.
        Dim sKey As String

        ' An empty NodeKey, the default, means the key is read from the Tag of the selected tree
        ' node.
        If NodeKey.Length > 0 Then 'use the provided key
            sKey = NodeKey
        Else    'get the selected nodekey
            Dim checknode As TreeNode = TVW_ExistingDAs.SelectedNode
            If checknode Is Nothing Then Exit Function
            sKey = CStr(checknode.Tag)
        End If

        'get only the DAset index from the key
        sKey = sKey.Substring(2)    'remove the "da" from "da234-1"
        Dim dashchar As Integer = sKey.IndexOf("-")
        If dashchar > 0 Then sKey = sKey.Remove(dashchar)   'remove the "-1" from "234-1"

        Return CInt(sKey)
    End Function

    Private Sub BTN_DeleteDesignAlert_Click(sender As System.Object, e As System.EventArgs) Handles BTN_DeleteDesignAlert.Click
        Dim DR As DialogResult
        Dim sb As New Text.StringBuilder

        ' The index is taken from the current tree selection, and this replaces whatever set was
        ' being edited.
        CurrentDASetIndex = GetCurrentDAIndex()
        If CurrentDASetIndex <= 0 Then Exit Sub
        With COMPDATA.DesignAlertMgr.DesignAlertSet(CurrentDASetIndex)
            sb.AppendLine("Are you sure you want to delete ")
            sb.AppendLine()
            sb.AppendLine(.DASetName)
            ' A set with one parameter shows that parameter's display text. Otherwise the message
            ' shows a count and an object-type word; for example, three pipe parameters give "(3
            ' pipe parameters)".
            If .NumDesignAlertParams = 1 Then
                sb.Append(.DesignAlertParam(1).GetDisplayString)
            Else
                sb.Append("(")
                sb.Append(.NumDesignAlertParams.ToString)
                Select Case .DASetObjType
                    Case COMPDATA.objtypesEnum.objtypePipe
                        sb.Append(" pipe parameters)")
                    Case COMPDATA.objtypesEnum.objtypeJct
                        sb.Append(" junction parameters)")
                    Case COMPDATA.objtypesEnum.objtypePumpSummary
                        sb.Append(" compressor/fan parameters)")
                    Case COMPDATA.objtypesEnum.objtypeValveSummary
                        sb.Append(" valve parameters)")
                    Case COMPDATA.objtypesEnum.objtypeHexSummary
                        sb.Append(" heat exchanger parameters)")
                    Case COMPDATA.objtypesEnum.objtypeTankSummary
                        sb.Append(" tank parameters)")
                    Case COMPDATA.objtypesEnum.objtypeForceSet
                        sb.Append(" force sets)")
                End Select
            End If
            sb.AppendLine("?")
        End With

        ' No is the default button, so pressing Enter does not delete the set.
        DR = ShowMessage(sb.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
        If DR <> Windows.Forms.DialogResult.Yes Then Exit Sub

        COMPDATA.DesignAlertMgr.DeleteDesignAlert(CurrentDASetIndex)
        COMPDATA.DesignAlertMgr.FillDesignAlertTreeView(TVW_ExistingDAs, -1)
        ' Resetting to 0 means a later save in the edit area is treated as a new set rather than
        ' as the deleted one.
        CurrentDASetIndex = 0

    End Sub

    Private Sub BTN_ExpandTree_Click(sender As System.Object, e As System.EventArgs) Handles BTN_ExpandTree.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_ExistingDAs)
    End Sub

    Private Sub BTN_ExpandNode_Click(sender As System.Object, e As System.EventArgs) Handles BTN_ExpandNode.Click
        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_ExistingDAs)
    End Sub

    Private Sub BTN_CollapseTree_Click(sender As System.Object, e As System.EventArgs) Handles BTN_CollapseTree.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_ExistingDAs)
    End Sub

    Private Sub OPT_DisplayPipes_All_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_DisplayPipes_Selected.CheckedChanged, OPT_DisplayPipes_All.CheckedChanged
        ' Both option buttons share this handler and each raises CheckedChanged when it is cleared
        ' as well as when it is set. The early exit makes only the newly checked button do the
        ' work.
        If Not DirectCast(sender, RadioButton).Checked Then Exit Sub
        LoadFlag = True
        If EXE_Mode Then On Error Resume Next

        ' For each object type, "Selected" shrinks the list to its checked rows and "All" reloads
        ' every object of that type, then restores the checks. Each summary type passes its own
        ' junction type code to LoadJctsIntoListAndSelect.
        Select Case ListObjType
            Case objtypesEnum.objtypePipe
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadPipesIntoListAndSelect()
                End If
            Case objtypesEnum.objtypeJct
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadJctsIntoListAndSelect(0)
                End If
            Case objtypesEnum.objtypePumpSummary
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadJctsIntoListAndSelect(17)
                End If
            Case objtypesEnum.objtypeValveSummary
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadJctsIntoListAndSelect(8)
                End If
            Case objtypesEnum.objtypeHexSummary
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadJctsIntoListAndSelect(15)
                End If
            Case objtypesEnum.objtypeTankSummary
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadJctsIntoListAndSelect(2)
                End If
            Case objtypesEnum.objtypeForceSet
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadForceSetsIntoListAndSelect()
                End If
        End Select

        ' After the rebuild, the highlight is cleared, so only the check marks show the selection.
        LST_ShowPipesJcts.SelectedIndex = -1
        UpdateObjTotalLabel()
        LoadFlag = False

    End Sub

    'loads the current list of pipes into the listbox and selects all the items that are in the saved current selection
    Private Sub LoadPipesIntoListAndSelect()
        If EXE_Mode Then On Error Resume Next
        LoadFlag = True
        Dim TotalItems As Integer = LST_ShowPipesJcts.AFTList.Count
        ' The checked items are saved before the reload and checked again afterwards, so switching
        ' back to "All" keeps the user's choices.
        Dim OldList As List(Of AFTListItem) = SaveCheckedItemsInList(LST_ShowPipesJcts)
        LoadPipesIntoList(LST_ShowPipesJcts, False, False, False)
        SelectItemsInListfromListOfAFTITems(LST_ShowPipesJcts, OldList)
        LST_ShowPipesJcts.SelectedIndex = -1
        UpdateObjTotalLabel()
        LoadFlag = False
    End Sub

    'loads the current list of jcts into the listbox and selected everythign that is in the current saved selection
    Private Sub LoadJctsIntoListAndSelect(JType As Integer)
        LoadFlag = True
        If EXE_Mode Then On Error Resume Next
        ' With no junctions in the model, the handler ends before the list is touched.
        If MaxJctIndex = 0 Then Exit Sub

        Dim TotalItems As Integer = LST_ShowPipesJcts.AFTList.Count
        Dim OldList As List(Of AFTListItem) = SaveCheckedItemsInList(LST_ShowPipesJcts)
        LoadJctsIntoList(LST_ShowPipesJcts, JType, False, 0, False, False, True, False)
        ' Valves gather five junction types into one list, as FillObjList does.
        If JType = 8 Then
            For Each ValveType As Integer In {9, 10, 21, 27}
                LoadJctsIntoList(LST_ShowPipesJcts, ValveType, False, 0, False, False, False, False)
            Next
        End If
        SelectItemsInListfromListOfAFTITems(LST_ShowPipesJcts, OldList)
        LST_ShowPipesJcts.SelectedIndex = -1
        UpdateObjTotalLabel()
        LoadFlag = False
    End Sub

    Private Sub LoadForceSetsIntoListAndSelect()

    End Sub

#End Region

    Private Sub TVW_ExistingDAs_NodeMouseClick(sender As System.Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_ExistingDAs.NodeMouseClick
        LoadFlag = True
        ' The key comes from the clicked node's Tag. A click that does not give a positive set
        ' index just drops LoadFlag and leaves the edit area as it is.
        CurrentDASetIndex = GetCurrentDAIndex(e.Node.Tag)
        If CurrentDASetIndex <= 0 Then
            LoadFlag = False
            Exit Sub
        End If

        EnableControlsInContainer(Me, FRM_EditDA, False, False, True)

        ' Editing works on a fresh copy, so the stored set stays unchanged until
        ' BTN_UpdateAddDA_Click writes the copy back. LoadFlag stays raised while FillDAEditArea
        ' fills the controls.
        FormDesignAlertSet = New CDesignAlertSet()
        FormDesignAlertSet.CopyMeFrom(COMPDATA.DesignAlertMgr.DesignAlertSet(CurrentDASetIndex), False, False)
        FillDAEditArea(CurrentDASetIndex)
        LoadFlag = False
    End Sub

    'saves or restores the current DesignAlertSetMgr object
    ' 1 = copy object from arrow to the saved object
    ' 2 = copy object from the saved object back to arrow and call RestoreObjectsToWhatIsInManager
    Private Sub SaveRestoreDAManager(Action As Integer)
        ' Any Action other than 1 or 2 does nothing. A restore with 2 copies back whatever the
        ' last call with 1 saved in SaveDAManager.
        Select Case Action
            Case 1  'saving
                SaveDAManager = New CDesignAlertManager
                SaveDAManager.CopyMeFrom(COMPDATA.DesignAlertMgr)
            Case 2  'restoring
                COMPDATA.DesignAlertMgr.CopyMeFrom(SaveDAManager)
                'get the objects back to the values in the currently saved object
                COMPDATA.DesignAlertMgr.RestoreObjectsToWhatIsInManager()
        End Select
    End Sub

    Private Sub CHK_ShowMore_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHK_ShowMore.CheckedChanged
        ' Checking the box enlarges the form and shows the edit frame; clearing it shrinks the
        ' form and hides the frame. The caption and image are swapped to match.
        If CHK_ShowMore.Checked Then
            Me.Height = 672
            CHK_ShowMore.Text = "Hide Details"
            CHK_ShowMore.Image = My.Resources.aft16_Details_Hide
            FRM_EditDA.Visible = True
        Else
            Me.Height = 345
            CHK_ShowMore.Text = "Show Details"
            CHK_ShowMore.Image = My.Resources.aft16_Details_Show
            FRM_EditDA.Visible = False
        End If
    End Sub

#Region "Pipe/Object Selection"

    'checks all the checkboxes in the list
    Private Sub BTN_SelectPipes_All_Click(sender As System.Object, e As System.EventArgs) Handles BTN_SelectPipes_All.Click
        LoadFlag = True

        With LST_ShowPipesJcts
            If .Items.Count = 0 Then Exit Sub

            Dim Index As Integer
            Dim SelState As Boolean

            .Visible = False

            SelState = True   'check them all
            For Index = 0 To .AFTList.Count - 1
                ' Only rows whose check state differs from the target are changed.
                If SelState <> .GetItemChecked(Index) Then .SetItemChecked(Index, SelState)
            Next

            If .AFTList.Count > 0 Then .TopIndex = 0
            .Visible = True

        End With

        LoadFlag = False

        UpdateControlsOnSelection(-1)
    End Sub

    'inverts the checks of all the items in the list
    Private Sub BTN_SelectPipes_Invert_Click(sender As System.Object, e As System.EventArgs) Handles BTN_SelectPipes_Invert.Click
        LoadFlag = True

        With LST_ShowPipesJcts

            If .Items.Count = 0 Then Exit Sub

            Dim Index As Integer

            .Visible = False

            For Index = 0 To .AFTList.Count - 1
                ' Every row's check state is flipped, so checked rows become unchecked and the
                ' other way round.
                .SetItemChecked(Index, Not .GetItemChecked(Index))
            Next
            If .AFTList.Count > 0 Then .TopIndex = 0
            .Visible = True

        End With
        LoadFlag = False

        UpdateControlsOnSelection(-1)
    End Sub

    'removes all the checks from the listbox
    Private Sub BTN_SelectPipes_None_Click(sender As System.Object, e As System.EventArgs) Handles BTN_SelectPipes_None.Click
        LoadFlag = True

        With LST_ShowPipesJcts
            If .Items.Count = 0 Then Exit Sub

            Dim Index As Integer
            Dim SelState As Boolean

            .Visible = False

            SelState = False  'make sure they are all unchecked
            For Index = 0 To .AFTList.Count - 1
                If SelState <> .GetItemChecked(Index) Then .SetItemChecked(Index, SelState)
            Next
            If .AFTList.Count > 0 Then .TopIndex = 0
            .Visible = True

        End With
        LoadFlag = False

        UpdateControlsOnSelection(-1)
    End Sub

    'checks the items in the list whose objects are selected in the workspace
    Private Sub BTN_SelectPipes_Workspace_Click(sender As System.Object, e As System.EventArgs) Handles BTN_SelectPipes_Workspace.Click
        LoadFlag = True

        With LST_ShowPipesJcts

            If .Items.Count = 0 Then Exit Sub

            Dim Index As Integer
            Dim SelState As Boolean

            .Visible = False

            ' Each row's value is an object index into PipeObj or JctObj, and the row is checked
            ' exactly when that object is selected in the workspace. For force sets the handler
            ' restores visibility and LoadFlag and ends without changing any checks.
            For Index = 0 To .AFTList.Count - 1
                SelState = False
                Select Case ListObjType
                    Case objtypesEnum.objtypePipe
                        If PipeObj(.AFTList(Index).Value).Selected Then SelState = True
                    Case objtypesEnum.objtypeJct, objtypesEnum.objtypePumpSummary, objtypesEnum.objtypeHexSummary,
                      objtypesEnum.objtypeValveSummary, objtypesEnum.objtypeTankSummary
                        If JctObj(.AFTList(Index).Value).Selected Then SelState = True
                    Case objtypesEnum.objtypeForceSet
                        .Visible = True
                        LoadFlag = False
                        Exit Sub
                End Select

                If SelState <> .GetItemChecked(Index) Then .SetItemChecked(Index, SelState)
            Next
            If .AFTList.Count > 0 Then .TopIndex = 0
            .Visible = True

        End With
        LoadFlag = False

        UpdateControlsOnSelection(-1)
    End Sub

    'lets the user pick items with the select special dialog and checks them in the list
    Private Sub BTN_SelectSpecialPipes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialPipes.Click

        If LST_ShowPipesJcts.Items.Count = 0 Then Exit Sub

        LoadFlag = True
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Using SelectSpecialForm As New SelectSpecialForm
        With SelectSpecialForm
            Dim ListBox1 As AFTCheckedListBox
            ' Only plain pipes and plain junctions use the select special dialog; pipes pass type
            ' 2 and junctions pass type 1. Summary types and force sets end the handler before the
            ' dialog is shown.
            Select Case ListObjType
                Case objtypesEnum.objtypePipe
                    .AllowOnlyObjType = 2   'allow pipes only
                    ListBox1 = .LST_ShowPipes
                Case objtypesEnum.objtypeJct
                    .AllowOnlyObjType = 1   'allow jcts only
                    ListBox1 = .LST_ShowJcts
                Case objtypesEnum.objtypePumpSummary, objtypesEnum.objtypeHexSummary, objtypesEnum.objtypeValveSummary, objtypesEnum.objtypeTankSummary, objtypesEnum.objtypeForceSet
                    LoadFlag = False
                    Exit Sub
            End Select
            Dim i, index, PipeJctIndex As Integer

            'Fill the select list with the same stuff from the checked list upstream of here
            For i = 0 To ListBox1.AFTList.Count - 1
                PipeJctIndex = ListBox1.AFTList(i).Value
                index = LST_ShowPipesJcts.AFTListGetIndex(PipeJctIndex)
                If index >= 0 AndAlso LST_ShowPipesJcts.GetItemChecked(index) = True Then  'select it on the other list, if its not already selected
                    ListBox1.SetItemChecked(i, True)
                Else
                    ListBox1.SetItemChecked(i, False)
                End If
            Next
            Cursor.Current = System.Windows.Forms.Cursors.Default

            .ShowDialog()
            ' A cancelled dialog leaves this form's checks exactly as they were.
            If FormWasCancelled(SelectSpecialForm) Then
                LoadFlag = False
                Exit Sub
            End If

            LST_ShowPipesJcts.Visible = False

            ' Each dialog row's check state is copied back onto the matching row of this form's
            ' list, found by object index.
            For i = 0 To ListBox1.AFTList.Count - 1
                PipeJctIndex = ListBox1.AFTList(i).Value
                index = LST_ShowPipesJcts.AFTListGetIndex(PipeJctIndex)
                If ListBox1.GetItemChecked(i) = True Then
                    LST_ShowPipesJcts.SetItemChecked(index, True)
                Else
                    LST_ShowPipesJcts.SetItemChecked(index, False)
                End If
            Next

            LST_ShowPipesJcts.ClearSelected()
            LST_ShowPipesJcts.Visible = True
        End With
        End Using

        LoadFlag = False
        UpdateControlsOnSelection(-1)
    End Sub

#End Region

#Region "Update Code"

    ' This function resets all the object tags to the values found in the listboxes
    Private Sub UpdateDAObjectTags(Optional ByVal CheckListIndex As Integer = -1)
        Dim index As Integer
        Dim EndIndex As Integer
        Dim DASetObject As New CDesignAlertSet

        ' Returns at once while LoadFlag is raised, so a list refill or edit-area load changes no
        ' tags or usage records.
        If LoadFlag = True Then Exit Sub

        ' A negative CheckListIndex rebuilds everything: the target set's objects are cleared and
        ' every row is scanned. A row number updates only that row without clearing. For example,
        ' 4 touches row 4 alone.
        If CheckListIndex < 0 Then     'delete all the tags
            If CurrentDASetIndex = 0 Then
                FormDesignAlertSet.ClearAllObjects()
            Else
                COMPDATA.DesignAlertMgr.DesignAlertSet(CurrentDASetIndex).ClearAllObjects()
            End If
            index = 0
            EndIndex = LST_ShowPipesJcts.Items.Count - 1
        Else
            index = CheckListIndex
            EndIndex = CheckListIndex
        End If

        Dim ItemChecked As Boolean
        Dim ReferIndex As Integer   'the pipe/jct/etc index
        For CurrIndex As Integer = index To EndIndex
            If LST_ShowPipesJcts.GetItemChecked(CurrIndex) = True Then
                ItemChecked = True
            Else
                ItemChecked = False
            End If

            ' The row's value is the object index, and that index selects the entry in PipeObj or
            ' JctObj.
            ReferIndex = CType(LST_ShowPipesJcts.Items.Item(CurrIndex), AFTListItem).Value
            '==========================================================================
            'Put the tag in or out of the current DASet or the temp DASet if there is no current set (this is the "make sure alert isn't triggered" case)
            '==========================================================================
            If CurrentDASetIndex = 0 Then
                DASetObject = FormDesignAlertSet
            Else
                DASetObject = COMPDATA.DesignAlertMgr.DesignAlertSet(CurrentDASetIndex)
            End If

            ' Checked rows are added to the set by object index, while unchecked rows are removed
            ' by the object's Number. Every junction-based summary type follows the same junction
            ' path as plain junctions.
            Select Case DASetObject.DASetObjType
                Case COMPDATA.objtypesEnum.objtypePipe 'pipe
                    If ItemChecked Then
                        DASetObject.AddObjectIndex(ReferIndex)
                    Else
                        DASetObject.RemoveObjectTag(PipeObj(ReferIndex).Number)
                    End If
                    If CurrentDASetIndex > 0 Then   'only put this in a set, not the temp set for no alerts
                        PipeObj(ReferIndex).UpdateDesignAlertUsage(CurrentDASetIndex, ItemChecked)
                    End If
                Case COMPDATA.objtypesEnum.objtypeJct, COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeTankSummary
                    If ItemChecked Then
                        DASetObject.AddObjectIndex(ReferIndex)
                    Else
                        DASetObject.RemoveObjectTag(JctObj(ReferIndex).Number)
                    End If
                    If CurrentDASetIndex > 0 Then   'only put this in a set, not the temp set for no alerts
                        JctObj(ReferIndex).UpdateDesignAlertUsage(CurrentDASetIndex, ItemChecked)
                    End If
                ' Force sets have no per-object tags here, so their rows change nothing.
                Case COMPDATA.objtypesEnum.objtypeForceSet 'force set

            End Select

        Next CurrIndex

    End Sub

#End Region

End Class
