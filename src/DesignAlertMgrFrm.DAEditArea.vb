' Drives the edit area of the design alert manager dialog, where one design alert set is created
' or edited as a working copy held in FormDesignAlertSet. Load fills the tree of existing sets and
' disables the edit frame. Create or Edit then fill that copy, enable the frame and lock the rest
' of the form until Cancel Edit unlocks it. FillDAEditArea loads the object-type combo and calls
' its handler, which fills the parameter combo and object list; a parameter selection in turn sets
' up the units combo. LoadFlag and ObjTypeChangeCancel stop the object-type handler from running
' during programmatic changes, and CurrentDASetIndex 0 marks a new set.
Imports CommonCode
Partial Friend Class DesignAlertMgrFrm
    Inherits System.Windows.Forms.Form

    Public WithEvents TXT_OutputDAName As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Closing with OK takes one of two paths, chosen by FormUsage. From the output window,
    ''' AddNewDAFromOutput returns True to abort, and the model is flagged as needing its output
    ''' erased. Otherwise any open edit is offered for update, the output windows are cleared, and
    ''' the model is flagged unsaved with output kept.
    ''' </summary>
    Private Sub BTN_OK_Click(sender As System.Object, e As System.EventArgs) Handles BTN_OK.Click
        Dim CancelFlag As Boolean
        If FormUsage = DAFormUsageEnum.formusageFromOutputWindow Then
            CancelFlag = AddNewDAFromOutput()
            ' Leaving before DialogResult is set keeps the dialog open.
            If CancelFlag Then Exit Sub

            ' This is the one path that asks for the output to be erased; the normal path sets the
            ' DoNotEraseOutput value instead.
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        End If

        ' Create and Edit enable this frame, while Load and the controls shown for Cancel Edit
        ' leave it disabled, so Enabled means a set is still open in the edit area.
        If FRM_EditDA.Enabled = True Then
            Dim MsgString As String
            MsgString = "The Design Alert you are editing has not been updated yet. Changes will be lost if it is not updated. Do you want to update the Design Alert now?"
            If COMMON.ShowMessage(MsgString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                ' The update handler is called directly so the pending edit is committed before
                ' closing; answering No drops it and the dialog still closes.
                Call BTN_UpdateAddDA_Click(BTN_UpdateAddDA, New System.EventArgs())
            End If
        End If

        ' CancelFlag is still False here in this path and is read on the next line; when it is
        ' True afterwards the dialog stays open and ModelSavedFlag is left as it was.
        ClearOutputWindows(False, True, True, CancelFlag, True)
        If CancelFlag Then Exit Sub

        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Discards the session: with unsaved changes (DirtyFlag) the user must confirm before the
    ''' manager is restored and the dialog closes with Cancel.
    ''' </summary>
    Private Sub BTN_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Cancel.Click
        If DirtyFlag = True Then
            Dim MsgString As String
            MsgString = "You have made changes to the design alerts. If you cancel these changes will be lost. Do you want to cancel?"
            If COMMON.ShowMessage(MsgString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing) = System.Windows.Forms.DialogResult.No Then
                ' Setting None before leaving stops the dialog from closing with a result.
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If
        End If

        ' Pairs with SaveRestoreDAManager(1) in the Load handler; this counterpart runs only on
        ' Cancel, never on OK.
        SaveRestoreDAManager(2)

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts a new set: the edit frame is enabled on an empty CDesignAlertSet, and everything that
    ''' could change the selection or close the dialog is locked until Cancel Edit.
    ''' </summary>
    Private Sub BTN_CreateDesignAlert_Click(sender As System.Object, e As System.EventArgs) Handles BTN_CreateDesignAlert.Click

        CommonControls.EnableControlsInContainer(Me, FRM_EditDA, True, False, True)
        ' Index 0 tells FillDAEditArea to load defaults instead of reading an existing set.
        CurrentDASetIndex = 0
        FormDesignAlertSet = New CDesignAlertSet
        TVW_ExistingDAs.Enabled = False
        BTN_DeleteDesignAlert.Enabled = False
        BTN_OtherActions.Enabled = False
        BTN_OK.Enabled = False
        BTN_Cancel.Enabled = False
        CHK_ShowMore.Checked = True
        ' CheckedChanged fires only when the value changes, so the handler is called directly to
        ' run it even if the box was already checked.
        Call CHK_ShowMore_CheckedChanged(CHK_ShowMore, New System.EventArgs())
        ' The show-more state is held fixed for as long as the edit lasts.
        CHK_ShowMore.Enabled = False
        FillDAEditArea(CurrentDASetIndex)

        TXT_DAName.Focus()
    End Sub

    ''' <summary>
    ''' Sets up the dialog: the edit frame starts disabled, object and set mappings are refreshed
    ''' before the tree is filled, and the manager state is captured for a later Cancel.
    ''' </summary>
    Private Sub DesignAlertMgr_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' While LoadFlag is True, the object-type handler returns at once, so programmatic changes
        ' during setup do not rebuild lists.
        LoadFlag = True

        SetFonts(Me)
        SetFormStyles(Me, 0)
        CommonControls.EnableControlsInContainer(Me, FRM_EditDA, False, False, True)
        ' The remap runs before the tree fill so the tree is built from current mappings.
        COMPDATA.DesignAlertMgr.ReMapAllObjectsAndSets()

        DesignAlertMgr.FillDesignAlertTreeView(TVW_ExistingDAs, -1)
        SaveRestoreDAManager(1)
        CHK_ShowMore.Checked = False
        Call CHK_ShowMore_CheckedChanged(CHK_ShowMore, New System.EventArgs())

        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Ends an edit without committing it, undoing the locks set by Create and Edit and emptying
    ''' the edit area.
    ''' </summary>
    Private Sub BTN_CancelEdit_Click(sender As System.Object, e As System.EventArgs) Handles BTN_CancelEdit.Click

        TVW_ExistingDAs.Enabled = True
        BTN_DeleteDesignAlert.Enabled = True
        BTN_OtherActions.Enabled = True
        BTN_OK.Enabled = True
        BTN_Cancel.Enabled = True
        ClearEditArea()
        ' Edit works on a copy, so dropping it here leaves the set held in COMPDATA unchanged.
        FormDesignAlertSet = Nothing

        CHK_ShowMore.Checked = False
        Call CHK_ShowMore_CheckedChanged(CHK_ShowMore, New System.EventArgs())
        CHK_ShowMore.Enabled = True
        CurrentDASetIndex = 0
        ClearObjList()
    End Sub

    ''' <summary>
    ''' Opens the selected existing set: its index is looked up, a copy is made into
    ''' FormDesignAlertSet and the same locks as Create are applied.
    ''' </summary>
    Private Sub BTN_EditDA_Click(sender As System.Object, e As System.EventArgs) Handles BTN_EditDA.Click

        CurrentDASetIndex = GetCurrentDAIndex("")
        ' A result of zero or less means no usable set, so nothing is enabled or copied.
        If CurrentDASetIndex <= 0 Then Exit Sub

        CommonControls.EnableControlsInContainer(Me, FRM_EditDA, True, False, True)

        FormDesignAlertSet = New CDesignAlertSet
        ' Changes go to the copy; the set in COMPDATA changes only through the update path.
        FormDesignAlertSet.CopyMeFrom(COMPDATA.DesignAlertMgr.DesignAlertSet(CurrentDASetIndex), False, False)
        FillDAEditArea(CurrentDASetIndex)

        CHK_ShowMore.Checked = True
        Call CHK_ShowMore_CheckedChanged(CHK_ShowMore, New System.EventArgs())
        CHK_ShowMore.Enabled = False
        TVW_ExistingDAs.Enabled = False
        BTN_DeleteDesignAlert.Enabled = False
        BTN_OtherActions.Enabled = False
        BTN_OK.Enabled = False
        BTN_Cancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the edit area from FormDesignAlertSet, which must already hold either a new set (index
    ''' 0) or a copy of the set being edited. The object-type handler is run by hand so the
    ''' parameter combo, the set's object type and the object list are in place before parameters
    ''' and object ticks are restored.
    ''' </summary>
    Private Sub FillDAEditArea(LocalDASetIndex As Integer)
        Dim LocalDAParamIndex As Integer
        Dim I As Integer
        Dim tmpLong As Integer
        Dim tmpInt As Integer

        TXT_DAName.Text = ""

        ' LoadFlag is raised while the combo is rebuilt so binding does not fire the object-type
        ' handler with an empty set of choices.
        LoadFlag = True
        With CMB_DAObjectType
            .BindStart()
            .AFTListAdd("Pipes", 2)
            .AFTListAdd("General Junctions", 1)
            .AFTListAdd("Compressors/Fans", 21)
            .AFTListAdd("Valves", 23)
            .AFTListAdd("Heat Exchangers", 22)
            .AFTListAdd("Tanks", 26)
            .BindEnd()
        End With
        LoadFlag = False

        If LocalDASetIndex = 0 Then
            CMB_DAObjectType.AFTListSetSelectedItem(2, True)
            ' The handler writes the selected type into the new set's DASetObjType; the set has no
            ' parameters, so no type-change prompt can appear.
            CMB_DAObjectType_SelectedIndexChanged(CMB_DAObjectType, New System.EventArgs())
            OPT_AnyParam.Checked = True
        Else
            TXT_DAName.Text = FormDesignAlertSet.DASetName
            CMB_DAObjectType.AFTListSetSelectedItem(FormDesignAlertSet.DASetObjType, True)
            ' For an existing set the selected type equals DASetObjType, so the handler's delete
            ' prompt does not appear even when parameters are defined.
            CMB_DAObjectType_SelectedIndexChanged(CMB_DAObjectType, New System.EventArgs())
            If FormDesignAlertSet.ActionType = CDesignAlertSet.actiontypeEnum.actiontypeAll_AND Then
                OPT_AllParams.Checked = True
            Else
                OPT_AnyParam.Checked = True
            End If
        End If

        ' Tank and force-set types bind an empty parameter list, so this guard is needed; setting
        ' SelectedIndex also runs the parameter handler, which loads the units combo.
        If CMB_AvailableDA.Items.Count > 0 Then
            CMB_AvailableDA.SelectedIndex = 0
        End If
        OPT_MinMaxDA_Maximum.Checked = True

        ' A new set starts with an empty defined-parameter list; an existing set lists its own
        ' parameters.
        If LocalDASetIndex = 0 Then
            LST_DefinedDA.BindStart()
            LST_DefinedDA.BindEnd()
        Else
            FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
        End If

        ' The object list is rebuilt for the set's type before any item is ticked.
        Call FillObjList(FormDesignAlertSet.DASetObjType)
        ' Every branch works the same way: each item's Value is an object index, and the item is
        ' ticked when the set already uses it. For example, if item 4 has Value 12 and the set
        ' uses object 12, item 4 is checked. New sets skip this, so nothing is ticked.
        Select Case FormDesignAlertSet.DASetObjType
            Case objtypesEnum.objtypePipe
                If LocalDASetIndex > 0 Then
                    For I = 0 To LST_ShowPipesJcts.Items.Count - 1
                        LocalDAParamIndex = CType(LST_ShowPipesJcts.Items(I), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(LocalDAParamIndex) Then
                            LST_ShowPipesJcts.SetItemChecked(I, True)
                        End If
                    Next I
                End If
            Case objtypesEnum.objtypeJct
                If LocalDASetIndex > 0 Then
                    For I = 0 To LST_ShowPipesJcts.Items.Count - 1
                        tmpInt = CType(LST_ShowPipesJcts.Items(I), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(tmpInt) Then
                            LST_ShowPipesJcts.SetItemChecked(I, True)
                        End If
                    Next I
                End If
            Case objtypesEnum.objtypePumpSummary
                If LocalDASetIndex > 0 Then
                    For I = 0 To LST_ShowPipesJcts.Items.Count - 1
                        tmpInt = CType(LST_ShowPipesJcts.Items(I), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(tmpInt) Then
                            LST_ShowPipesJcts.SetItemChecked(I, True)
                        End If
                    Next I
                End If
            Case objtypesEnum.objtypeValveSummary
                If LocalDASetIndex > 0 Then
                    For I = 0 To LST_ShowPipesJcts.Items.Count - 1
                        tmpInt = CType(LST_ShowPipesJcts.Items(I), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(tmpInt) Then
                            LST_ShowPipesJcts.SetItemChecked(I, True)
                        End If
                    Next I
                End If
            Case objtypesEnum.objtypeHexSummary
                If LocalDASetIndex > 0 Then
                    For I = 0 To LST_ShowPipesJcts.Items.Count - 1
                        tmpInt = CType(LST_ShowPipesJcts.Items(I), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(tmpInt) Then
                            LST_ShowPipesJcts.SetItemChecked(I, True)
                        End If
                    Next I
                End If
            Case objtypesEnum.objtypeTankSummary
                If LocalDASetIndex > 0 Then
                    For I = 0 To LST_ShowPipesJcts.Items.Count - 1
                        tmpInt = CType(LST_ShowPipesJcts.Items(I), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(tmpInt) Then
                            LST_ShowPipesJcts.SetItemChecked(I, True)
                        End If
                    Next I
                End If
            Case objtypesEnum.objtypeForceSet
                If LocalDASetIndex > 0 Then
                    For I = 0 To LST_ShowPipesJcts.Items.Count - 1
                        tmpLong = CType(LST_ShowPipesJcts.Items(I), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(tmpLong) Then
                            LST_ShowPipesJcts.SetItemChecked(I, True)
                        End If
                    Next I
                End If
        End Select

        ' The total label is refreshed only after the ticks above are applied.
        UpdateObjTotalLabel()

        OPT_DisplayPipes_All.Checked = True
    End Sub

    ''' <summary>
    ''' Sets up the units combo for the selected parameter: the combo is enabled and loaded with
    ''' that parameter's unit type only when the parameter uses units, and is emptied and disabled
    ''' otherwise.
    ''' </summary>
    Private Sub CMB_AvailableDA_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CMB_AvailableDA.SelectedIndexChanged

        Dim LocalDAObjType As objtypesEnum
        Dim LocalDAParamIndex As Integer
        Dim UsesUnits As Boolean

        ' In EXE_Mode, a runtime error in the rest of the handler resumes at the next statement
        ' instead of being raised.
        If EXE_Mode Then On Error Resume Next

        ' The object type comes from the combo, not from FormDesignAlertSet.
        LocalDAObjType = CMB_DAObjectType.AFTListSelectedValue()
        If CMB_AvailableDA.SelectedIndex < 0 Then Exit Sub
        LocalDAParamIndex = CMB_AvailableDA.AFTListSelectedValue()

        ' Minimum and maximum are shown, and the momentum and friction boxes are hidden, each time
        ' before the type-specific setup.
        OPT_MinMaxDA_Maximum.Visible = True
        OPT_MinMaxDA_Minimum.Visible = True
        CHK_IncMomentum.Visible = False
        CHK_IncFriction.Visible = False

        ' Types with no case here, such as force sets, leave the units combo as it was.
        Select Case LocalDAObjType
            Case objtypesEnum.objtypePipe
                ' For pipes, a negative value selects the slurry table by absolute value; for
                ' example, -5 reads SlurryOutputParams(5).
                If LocalDAParamIndex >= 0 Then
                    UsesUnits = PipeOutputParams(LocalDAParamIndex).UsesUnits
                Else
                    UsesUnits = SlurryOutputParams(System.Math.Abs(LocalDAParamIndex)).UsesUnits
                End If

                If UsesUnits Then
                    CMB_DAUnits.Enabled = True
                    If LocalDAParamIndex >= 0 Then
                        LoadUnitsInCombo(CMB_DAUnits, PipeOutputParams(LocalDAParamIndex).UnitType)
                    Else
                        LoadUnitsInCombo(CMB_DAUnits, SlurryOutputParams(Math.Abs(LocalDAParamIndex)).UnitType)
                    End If
                Else
                    ' The empty BindStart/BindEnd pair is how the combo is cleared when the
                    ' parameter has no units.
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If
            Case objtypesEnum.objtypeJct
                ' Outside pipes, a negative value is treated as having no units.
                If LocalDAParamIndex >= 0 Then
                    UsesUnits = JctOutputParams(LocalDAParamIndex).UsesUnits
                Else
                    UsesUnits = False
                End If

                If UsesUnits Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, JctOutputParams(LocalDAParamIndex).UnitType)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If

            Case objtypesEnum.objtypePumpSummary
                If LocalDAParamIndex >= 0 Then
                    UsesUnits = PumpSumOutputParams(LocalDAParamIndex).UsesUnits
                Else
                    UsesUnits = False
                End If

                If UsesUnits Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, PumpSumOutputParams(LocalDAParamIndex).UnitType)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If

            Case objtypesEnum.objtypeValveSummary
                If LocalDAParamIndex >= 0 Then
                    UsesUnits = ValveSumOutputParams(LocalDAParamIndex).UsesUnits
                Else
                    UsesUnits = False
                End If

                If UsesUnits Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, ValveSumOutputParams(LocalDAParamIndex).UnitType)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If

            Case objtypesEnum.objtypeHexSummary
                If LocalDAParamIndex >= 0 Then
                    UsesUnits = HexSumOutputParams(LocalDAParamIndex).UsesUnits
                Else
                    UsesUnits = False
                End If

                If UsesUnits Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, HexSumOutputParams(LocalDAParamIndex).UnitType)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If


            Case objtypesEnum.objtypeTankSummary
                If LocalDAParamIndex >= 0 Then
                    UsesUnits = TankSumOutputParams(LocalDAParamIndex).UsesUnits
                Else
                    UsesUnits = False
                End If

                If UsesUnits Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, TankSumOutputParams(LocalDAParamIndex).UnitType)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Applies an object-type change to the working set: it confirms and clears existing
    ''' parameters, stores the new type, then rebuilds the parameter combo and object list for it.
    ''' </summary>
    Private Sub CMB_DAObjectType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CMB_DAObjectType.SelectedIndexChanged
        ' ObjTypeChangeCancel is raised only while a refused change is being reverted, so the
        ' revert does not re-enter this logic.
        If LoadFlag = True Then Exit Sub
        If ObjTypeChangeCancel = True Then Exit Sub

        Dim LocalDAObjType As objtypesEnum
        ' A type the combo does not list (force sets) leaves it with no selection, and the set
        ' keeps its own type.
        If CMB_DAObjectType.SelectedIndex < 0 Then
            LocalDAObjType = FormDesignAlertSet.DASetObjType
        Else
            LocalDAObjType = CMB_DAObjectType.AFTListSelectedValue()
        End If

        ' The prompt appears only when parameters exist, the type really changes and both types
        ' are non-negative; otherwise the change goes through silently.
        If FormDesignAlertSet.NumDesignAlertParams > 0 Then
            If FormDesignAlertSet.DASetObjType <> LocalDAObjType And _
            FormDesignAlertSet.DASetObjType >= 0 And LocalDAObjType >= 0 Then
                Dim MsgString As String
                MsgString = "You are changing the object type which will delete all defined parameters. Do you want to continue?"
                If COMMON.ShowMessage(MsgString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing) = System.Windows.Forms.DialogResult.No Then
                    ObjTypeChangeCancel = True
                    ' The selection is put back to the set's own type with the guard raised, and
                    ' nothing else in the set changes.
                    CMB_DAObjectType.AFTListSetSelectedItem(FormDesignAlertSet.DASetObjType, True)
                    ObjTypeChangeCancel = False
                    Exit Sub
                Else
                    ' After the user agrees, all parameters are deleted and the defined list is
                    ' refreshed to match the now empty set.
                    FormDesignAlertSet.ClearAllDAParameters()
                    FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
                End If
            End If
        End If

        ' The type is stored before the lists are rebuilt, so FillDAEditArea can read it straight
        ' from the set afterwards.
        FormDesignAlertSet.DASetObjType = LocalDAObjType

        ' Each type offers a fixed subset of its output-parameter table, with each item's Value
        ' being the table index. The list keeps the order written here: pumps show index 3 before
        ' 2, and valves show 23 between 8 and 9.
        Select Case LocalDAObjType
            Case objtypesEnum.objtypePipe
                With CMB_AvailableDA
                    .BindStart()
                    .AFTListAdd(StripAvg(PipeOutputParams(3).OutputCtrlName), 3)
                    .AFTListAdd(StripAvg(PipeOutputParams(4).OutputCtrlName), 4)
                    .AFTListAdd(StripAvg(PipeOutputParams(7).OutputCtrlName), 7)
                    .AFTListAdd(StripAvg(PipeOutputParams(10).OutputCtrlName), 10)
                    .AFTListAdd(StripAvg(PipeOutputParams(13).OutputCtrlName), 13)
                    .AFTListAdd(StripAvg(PipeOutputParams(23).OutputCtrlName), 23)
                    .AFTListAdd(StripAvg(PipeOutputParams(34).OutputCtrlName), 34)
                    .AFTListAdd(StripAvg(PipeOutputParams(37).OutputCtrlName), 37)
                    .AFTListAdd(StripAvg(PipeOutputParams(41).OutputCtrlName), 41)
                    .AFTListAdd(StripAvg(PipeOutputParams(44).OutputCtrlName), 44)
                    .AFTListAdd(StripAvg(PipeOutputParams(85).OutputCtrlName), 85)
                    .BindEnd()
                End With
            Case objtypesEnum.objtypeJct
                With CMB_AvailableDA
                    .BindStart()
                    .AFTListAdd(StripAvg(JctOutputParams(1).OutputCtrlName), 1)
                    .AFTListAdd(StripAvg(JctOutputParams(2).OutputCtrlName), 2)
                    .AFTListAdd(StripAvg(JctOutputParams(3).OutputCtrlName), 3)
                    .AFTListAdd(StripAvg(JctOutputParams(4).OutputCtrlName), 4)
                    .AFTListAdd(StripAvg(JctOutputParams(5).OutputCtrlName), 5)
                    .AFTListAdd(StripAvg(JctOutputParams(6).OutputCtrlName), 6)
                    .BindEnd()
                End With
            Case objtypesEnum.objtypePumpSummary
                With CMB_AvailableDA
                    .BindStart()
                    .AFTListAdd(StripAvg(PumpSumOutputParams(3).OutputCtrlName), 3)
                    .AFTListAdd(StripAvg(PumpSumOutputParams(2).OutputCtrlName), 2)
                    .AFTListAdd(StripAvg(PumpSumOutputParams(9).OutputCtrlName), 9)
                    .AFTListAdd(StripAvg(PumpSumOutputParams(7).OutputCtrlName), 7)
                    .AFTListAdd(StripAvg(PumpSumOutputParams(6).OutputCtrlName), 6)
                    .AFTListAdd(StripAvg(PumpSumOutputParams(42).OutputCtrlName), 42)
                    .AFTListAdd(StripAvg(PumpSumOutputParams(43).OutputCtrlName), 43)
                    .AFTListAdd(StripAvg(PumpSumOutputParams(44).OutputCtrlName), 44)
                    .AFTListAdd(StripAvg(PumpSumOutputParams(45).OutputCtrlName), 45)
                    .BindEnd()
                End With
            Case objtypesEnum.objtypeValveSummary
                With CMB_AvailableDA
                    .BindStart()
                    .AFTListAdd(StripAvg(ValveSumOutputParams(4).OutputCtrlName), 4)
                    .AFTListAdd(StripAvg(ValveSumOutputParams(7).OutputCtrlName), 7)
                    .AFTListAdd(StripAvg(ValveSumOutputParams(8).OutputCtrlName), 8)
                    .AFTListAdd(StripAvg(ValveSumOutputParams(23).OutputCtrlName), 23)
                    .AFTListAdd(StripAvg(ValveSumOutputParams(9).OutputCtrlName), 9)
                    .AFTListAdd(StripAvg(ValveSumOutputParams(10).OutputCtrlName), 10)
                    .AFTListAdd(StripAvg(ValveSumOutputParams(3).OutputCtrlName), 3)
                    .AFTListAdd(StripAvg(ValveSumOutputParams(6).OutputCtrlName), 6)
                    .AFTListAdd(StripAvg(ValveSumOutputParams(17).OutputCtrlName), 17)
                    .BindEnd()
                End With
            Case objtypesEnum.objtypeHexSummary
                With CMB_AvailableDA
                    .BindStart()
                    .AFTListAdd(StripAvg(HexSumOutputParams(7).OutputCtrlName), 7)
                    .AFTListAdd(StripAvg(HexSumOutputParams(17).OutputCtrlName), 17)
                    .AFTListAdd(StripAvg(HexSumOutputParams(14).OutputCtrlName), 14)
                    .AFTListAdd(StripAvg(HexSumOutputParams(6).OutputCtrlName), 6)
                    .AFTListAdd(StripAvg(HexSumOutputParams(2).OutputCtrlName), 2)
                    .AFTListAdd(StripAvg(HexSumOutputParams(3).OutputCtrlName), 3)
                    .BindEnd()
                End With
            ' Tanks and force sets get an empty parameter list, so FillDAEditArea selects nothing
            ' in it.
            Case objtypesEnum.objtypeTankSummary
                With CMB_AvailableDA
                    .BindStart()
                    .BindEnd()
                End With
            Case objtypesEnum.objtypeForceSet
                With CMB_AvailableDA
                    .BindStart()
                    .BindEnd()
                End With
        End Select

        ' The object list is rebuilt for the new type.
        FillObjList(LocalDAObjType)
    End Sub
End Class
