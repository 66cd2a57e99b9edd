' Refreshes the sizing configuration panel after the workspace reports a sizing-related change,
' using the change type and the checked tab button to decide whether that tab must be rebuilt. In
' any mode other than network sizing, ReloadActiveSizingPanel forces the objective tab and
' disables the buttons. In network mode it re-selects the checked tab when the panel is on show;
' otherwise it only sets PendingChanges, and a later workspaceSizingGotFocus call does the
' deferred refresh. RefreshingPanel is raised while tabs are re-selected and cleared before the
' method returns. CheckChecked and CheckNext manage which tab button is checked, and
' SetSNPOrientation applies the orientation preference through the same two button handlers used
' for a preferences change.
Partial Friend Class SizingConfigPanelForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' changeType decides which tabs count as stale. Every network-mode call also reruns
    ''' OptLevelChanged and sets PendingSummaryChange, whatever the change type. A
    ''' workspaceSizingGotFocus call carries out work that an earlier call deferred while the panel
    ''' was not on show.
    ''' </summary>
    Friend Sub ReloadActiveSizingPanel(ByVal changeType As WorkspaceSizingChangeEnum)
        ' LockObjects does not lock anything here; it is the flag that decides whether the checked
        ' tab is re-selected. A preferences change sets it before any tab test, so that change
        ' always re-selects whichever of tabs 1, 2, 3, 4 or 6 is checked.
        Dim LockObjects As Boolean
        Dim pgroup As DevExpress.XtraBars.Docking2010.Views.Tabbed.DocumentGroup
        Dim pdoc As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document
        Dim documentFound As Boolean
        ' In any mode other than network sizing, the objective tab is forced, its user control is
        ' told sizing is off, and every tab button and lock button is disabled.
        If FORMMenus.APS_ANS_SizingMode <> aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork Then
            CurrentButton = sizingpanelButtonsEnum.sizingpanelObjective
            ' Clearing Checked and then setting it makes the objective button go through a real
            ' change to checked even if it was already checked, so whatever reacts to that change
            ' runs again. The same clear-then-set pattern is used below wherever a tab is
            ' refreshed.
            PNL_SizingButtonPanel.Buttons.Item(CurrentButton).Properties.Checked = False
            PNL_SizingButtonPanel.Buttons.Item(CurrentButton).Properties.Checked = True
            ' The search is recursive within Panel1. If no control with that name is found, the
            ' setup call is skipped but the buttons are still disabled.
            Dim foundControls() As Control = (SplitContainerControl1.Panel1).Controls.Find("SizingObjectiveUC", True)
            If foundControls.Length > 0 Then
                Dim sizingobjectUC As SizingObjectiveUC = foundControls(0)
                sizingobjectUC.SetupFormForSizingModeNoSizing()
            End If
            EnableOrDisableAllButtons(False)
            BTN_Lock.Enabled = False
            BTN_UnlockAll.Enabled = False
            BTN_LockAll.Enabled = False
            BTN_ShowPanel.Enabled = False
        Else
            ' Network mode re-enables the buttons only when the objective tab is current; when
            ' another tab is current, this method leaves their enabled state as it is.
            If CurrentButton = sizingpanelButtonsEnum.sizingpanelObjective Then
                Dim foundControls() As Control = (SplitContainerControl1.Panel1).Controls.Find("SizingObjectiveUC", True)
                If foundControls.Length > 0 Then
                    Dim sizingobjectUC As SizingObjectiveUC = foundControls(0)
                    sizingobjectUC.SetupFormForSizingModeNetwork()
                End If
                EnableOrDisableAllButtons(True)
                BTN_Lock.Enabled = True
                BTN_UnlockAll.Enabled = True
                BTN_LockAll.Enabled = True
                BTN_ShowPanel.Enabled = True
                ' The objective control is reset for network sizing before the buttons are enabled
                ' again, and the optimisation level and objective category are applied afterwards.
                OptLevelChanged()
                ObjectiveTypeChanged(Optimization.OptimizationData.ObjectiveCategory)
            End If
            ' Junction changes, combined junction-and-pipe changes and renumbering rebuild the
            ' dependent design junction data, and this runs ahead of any tab re-selection below.
            If changeType = WorkspaceSizingChangeEnum.workspaceJctChanged Or _
                    changeType = WorkspaceSizingChangeEnum.workspaceJctAndPipeChanged Or _
                    changeType = WorkspaceSizingChangeEnum.workpaceRenumber Then
                Optimization.OptimizationData.DependentDesignJctMgr.ReconstructOnLoad()
            End If
            ' This runs on every network-mode call, including calls where the block above has
            ' already run it.
            OptLevelChanged()
            PendingSummaryChange = True
            ' Any change other than gaining focus is applied at once only when the panel is on
            ' show; otherwise it is deferred.
            If changeType <> WorkspaceSizingChangeEnum.workspaceSizingGotFocus Then
                documentFound = False

                Dim paneviews As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView = FORMMDI.DockLayer.TabbedView1

                ' documentFound is set when the panel is the selected document of any docked group
                ' or sits in any float panel. The form is two control levels below a docked
                ' document's control and three below a float panel's, which is why the Item(0)
                ' chains differ in length.
                For Each pgroup In paneviews.DocumentGroups
                    If pgroup.SelectedDocument.Control.Controls.Item(0).Controls.Item(0).Name = "SizingConfigPanelForm" Then
                        documentFound = True
                    End If
                Next
                For Each pdoc In paneviews.FloatPanels
                    If pdoc.Control.Controls.Item(0).Controls.Item(0).Controls.Item(0).Name = "SizingConfigPanelForm" Then
                        documentFound = True
                    End If
                Next pdoc
                paneviews = Nothing


                ' RefreshingPanel stays True while tabs are re-selected and is cleared on every
                ' way out of this branch.
                If documentFound Then
                    LockObjects = False
                    RefreshingPanel = True
                    ' Bottom orientation calls Button1_Click and top orientation calls
                    ' Button2_Click, both with Nothing as sender and arguments; any other
                    ' orientation value calls neither.
                    If changeType = WorkspaceSizingChangeEnum.workspaceSizingPrefsChanged Then
                        If COMPDATA.SizingPrefs.SNPOrientation = GlobalMod.sizingPreferences.SNPOrientationEnum.SNPOrientBottom Then
                            Button1_Click(Nothing, Nothing)
                        ElseIf COMPDATA.SizingPrefs.SNPOrientation = GlobalMod.sizingPreferences.SNPOrientationEnum.SNPOrientTop Then
                            Button2_Click(Nothing, Nothing)
                        End If
                        LockObjects = True
                    End If
                    ' Renumbering re-selects the button held in CurrentButton before the per-tab
                    ' tests below, which may re-select the same tab a second time.
                    If changeType = WorkspaceSizingChangeEnum.workpaceRenumber Then
                        PNL_SizingButtonPanel.Buttons.Item(CurrentButton).Properties.Checked = False
                        PNL_SizingButtonPanel.Buttons.Item(CurrentButton).Properties.Checked = True
                    End If
                    ' Tab 0 is refreshed on junction or pipe changes. This test stands apart from
                    ' the chain below and has no Exit Sub, so execution goes on into the tests for
                    ' tabs 1 to 6.
                    If PNL_SizingButtonPanel.Buttons.Item(0).IsChecked Then
                        If changeType = WorkspaceSizingChangeEnum.workspaceJctAndPipeChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceJctChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspacePipeChanged Then
                            PNL_SizingButtonPanel.Buttons.Item(0).Properties.Checked = False
                            PNL_SizingButtonPanel.Buttons.Item(0).Properties.Checked = True
                        End If
                    End If
                    ' Example for tab 1: a junction change while the most recent cost-assignment
                    ' type is pipes leaves LockObjects False inside the branch. With MaxPipeIndex
                    ' = 0, the test after the branch sets it True, so the tab is still
                    ' re-selected.
                    If PNL_SizingButtonPanel.Buttons.Item(1).IsChecked Then
                        If changeType = WorkspaceSizingChangeEnum.workspacePipeChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceCSGsChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceSizeAssignmentsChanged Then
                            ' A pipe, CSG or size-assignment change counts when the tab last
                            ' showed pipes, or when there are no pipes at all (MaxPipeIndex below
                            ' 1), whatever object type the tab showed.
                            If mostRecentCostAssignObjectType = sizingpanelObjectTypes.sizingpanelPipes Or MaxPipeIndex < 1 Then
                                LockObjects = True
                            End If
                        ElseIf changeType = WorkspaceSizingChangeEnum.workspaceJctChanged Then
                            ' A junction change counts only when the tab last showed something
                            ' other than pipes.
                            If mostRecentCostAssignObjectType <> sizingpanelObjectTypes.sizingpanelPipes Then
                                LockObjects = True
                            End If
                        ElseIf changeType = WorkspaceSizingChangeEnum.workspaceJctAndPipeChanged Then
                            'its a global change (a summary change to all types). So something that impacts cost constrains in this tab must have happened. Save time and just refresh.
                            LockObjects = True
                        End If
                        If MaxPipeIndex < 1 And mostRecentCostAssignObjectType = sizingpanelObjectTypes.sizingpanelPipes Then
                            LockObjects = True
                        End If
                        If LockObjects Then
                            PNL_SizingButtonPanel.Buttons.Item(1).Properties.Checked = False
                            PNL_SizingButtonPanel.Buttons.Item(1).Properties.Checked = True
                        End If

                        ' Tabs 1 to 4 clear both RefreshingPanel and PendingChanges and return at
                        ' once, whether or not they were re-selected.
                        RefreshingPanel = False
                        PendingChanges = False
                        Exit Sub
                    ElseIf PNL_SizingButtonPanel.Buttons.Item(2).IsChecked Then
                        If changeType = WorkspaceSizingChangeEnum.workspaceCSGsChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspacePipeChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceSizeAssignmentsChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceJctAndPipeChanged Then
                            LockObjects = True
                        End If
                        If LockObjects Then
                            PNL_SizingButtonPanel.Buttons.Item(2).Properties.Checked = False
                            PNL_SizingButtonPanel.Buttons.Item(2).Properties.Checked = True
                        End If
                        RefreshingPanel = False
                        PendingChanges = False
                        Exit Sub
                    ElseIf PNL_SizingButtonPanel.Buttons.Item(3).IsChecked Then
                        ' Tab 3 has the same shape as tab 1 but is keyed on
                        ' mostRecentDRObjectType. Design-requirement changes join pipe and CSG
                        ' changes, and size-assignment changes are not considered.
                        If changeType = WorkspaceSizingChangeEnum.workspaceDesReqChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspacePipeChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceCSGsChanged Then
                            If mostRecentDRObjectType = sizingpanelObjectTypes.sizingpanelPipes Then
                                LockObjects = True
                            End If
                        ElseIf changeType = WorkspaceSizingChangeEnum.workspaceJctChanged Then
                            If mostRecentDRObjectType <> sizingpanelObjectTypes.sizingpanelPipes Then
                                LockObjects = True
                            End If
                        ElseIf changeType = WorkspaceSizingChangeEnum.workspaceJctAndPipeChanged Then
                            'its a global change (a summary change to all types). So something that impacts design requirements in this tab must have happened. Save time and just refresh.
                            LockObjects = True
                        End If
                        If MaxPipeIndex < 1 And mostRecentDRObjectType = sizingpanelObjectTypes.sizingpanelPipes Then
                            LockObjects = True
                        End If
                        If LockObjects Then
                            PNL_SizingButtonPanel.Buttons.Item(3).Properties.Checked = False
                            PNL_SizingButtonPanel.Buttons.Item(3).Properties.Checked = True
                        End If
                        RefreshingPanel = False
                        PendingChanges = False
                        Exit Sub
                    ElseIf PNL_SizingButtonPanel.Buttons.Item(4).IsChecked Then
                        ' Tab 4 is re-selected on any cost database change. Pipe and CSG changes
                        ' count only when the tab last showed pipes, and junction changes only
                        ' when it showed something else.
                        If changeType = WorkspaceSizingChangeEnum.workspaceCostDBsChanged Then
                            LockObjects = True
                        ElseIf changeType = WorkspaceSizingChangeEnum.workspacePipeChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceCSGsChanged Then
                            If mostRecentCostDBObjectType = sizingpanelObjectTypes.sizingpanelPipes Then
                                LockObjects = True
                            End If
                        ElseIf changeType = WorkspaceSizingChangeEnum.workspaceJctChanged Then
                            If mostRecentCostDBObjectType <> sizingpanelObjectTypes.sizingpanelPipes Then
                                LockObjects = True
                            End If
                        ElseIf changeType = WorkspaceSizingChangeEnum.workspaceJctAndPipeChanged Then
                            'its a global change (a summary change to all types). So something that impacts cost constrains in this tab must have happened. Save time and just refresh.
                            LockObjects = True
                        End If
                        If MaxPipeIndex < 1 And mostRecentCostDBObjectType = sizingpanelObjectTypes.sizingpanelPipes Then
                            LockObjects = True
                        End If
                        If LockObjects Then
                            PNL_SizingButtonPanel.Buttons.Item(4).Properties.Checked = False
                            PNL_SizingButtonPanel.Buttons.Item(4).Properties.Checked = True
                        End If
                        RefreshingPanel = False
                        PendingChanges = False
                        Exit Sub
                    ElseIf PNL_SizingButtonPanel.Buttons.Item(6).IsChecked Then
                        ' Tab 6 pairs each group of changes with mostRecentDDCObjectType. A
                        ' combined junction-and-pipe change matches the first test when that type
                        ' is pipes and the second when it is not, so it always re-selects the tab.
                        ' This branch has no Exit Sub, so it ends at the RefreshingPanel reset
                        ' after the outer If and leaves PendingChanges as it was.
                        If (changeType = WorkspaceSizingChangeEnum.workspacePipeChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceSizeAssignmentsChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceJctAndPipeChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceDesReqChanged Or _
                        changeType = WorkspaceSizingChangeEnum.workspaceCSGsChanged) And _
                        mostRecentDDCObjectType = sizingpanelObjectTypes.sizingpanelPipes Then
                            LockObjects = True
                        ElseIf (changeType = WorkspaceSizingChangeEnum.workspaceJctChanged Or _
                         changeType = WorkspaceSizingChangeEnum.workspaceJctAndPipeChanged) And _
                         mostRecentDDCObjectType <> sizingpanelObjectTypes.sizingpanelPipes Then
                            LockObjects = True
                        End If
                        If LockObjects Then
                            PNL_SizingButtonPanel.Buttons.Item(6).Properties.Checked = False
                            PNL_SizingButtonPanel.Buttons.Item(6).Properties.Checked = True
                        End If
                    End If
                Else
                    'Pending changes will be posted when the dialog has the focus. Mark PendingChanges to tell the focus entered event to refresh the whole dialog.
                    If PNL_SizingButtonPanel.Buttons.Item(1).IsChecked Or _
                PNL_SizingButtonPanel.Buttons.Item(2).IsChecked Or _
                PNL_SizingButtonPanel.Buttons.Item(3).IsChecked Or _
                PNL_SizingButtonPanel.Buttons.Item(4).IsChecked Or _
                PNL_SizingButtonPanel.Buttons.Item(6).IsChecked Or _
                PNL_SizingButtonPanel.Buttons.Item(0).IsChecked Then
                        ' Only buttons 0 to 4 and 6 are tested. If another button is the checked
                        ' one, the change is not marked as pending.
                        PendingChanges = True
                    End If
                End If
            ElseIf changeType = WorkspaceSizingChangeEnum.workspaceSizingGotFocus Then
                ' On focus, the first checked tab in the order 1, 2, 3, 4, 6, 0 is re-selected
                ' once, whatever change type was deferred, and both flags are cleared. With
                ' nothing pending, no tab is re-selected and only RefreshingPanel is cleared
                ' below.
                If PendingChanges Then
                    RefreshingPanel = True
                    If PNL_SizingButtonPanel.Buttons.Item(1).IsChecked Then
                        PNL_SizingButtonPanel.Buttons.Item(1).Properties.Checked = False
                        PNL_SizingButtonPanel.Buttons.Item(1).Properties.Checked = True
                    ElseIf PNL_SizingButtonPanel.Buttons.Item(2).IsChecked Then
                        PNL_SizingButtonPanel.Buttons.Item(2).Properties.Checked = False
                        PNL_SizingButtonPanel.Buttons.Item(2).Properties.Checked = True
                    ElseIf PNL_SizingButtonPanel.Buttons.Item(3).IsChecked Then
                        PNL_SizingButtonPanel.Buttons.Item(3).Properties.Checked = False
                        PNL_SizingButtonPanel.Buttons.Item(3).Properties.Checked = True
                    ElseIf PNL_SizingButtonPanel.Buttons.Item(4).IsChecked Then
                        PNL_SizingButtonPanel.Buttons.Item(4).Properties.Checked = False
                        PNL_SizingButtonPanel.Buttons.Item(4).Properties.Checked = True
                    ElseIf PNL_SizingButtonPanel.Buttons.Item(6).IsChecked Then
                        PNL_SizingButtonPanel.Buttons.Item(6).Properties.Checked = False
                        PNL_SizingButtonPanel.Buttons.Item(6).Properties.Checked = True
                    ElseIf PNL_SizingButtonPanel.Buttons.Item(0).IsChecked Then
                        PNL_SizingButtonPanel.Buttons.Item(0).Properties.Checked = False
                        PNL_SizingButtonPanel.Buttons.Item(0).Properties.Checked = True

                    End If
                    RefreshingPanel = False
                    PendingChanges = False
                    Exit Sub
                End If
            End If
            ' This is reached by the tab 0 and tab 6 paths, by a shown panel with none of the
            ' tested tabs checked, by a deferred change and by a focus call with nothing pending.
            ' PendingChanges is not touched here.
            RefreshingPanel = False

        End If
    End Sub
    ''' <summary>
    ''' Uses the same orientation dispatch as the preferences-change path of
    ''' ReloadActiveSizingPanel, so it can be called without a workspace change.
    ''' </summary>
    Friend Sub SetSNPOrientation()
        If COMPDATA.SizingPrefs.SNPOrientation = GlobalMod.sizingPreferences.SNPOrientationEnum.SNPOrientBottom Then
            Button1_Click(Nothing, Nothing)
        ElseIf COMPDATA.SizingPrefs.SNPOrientation = GlobalMod.sizingPreferences.SNPOrientationEnum.SNPOrientTop Then
            Button2_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Returns as soon as any of buttons 0 to 6 or 8 is checked; button 7 is never examined. When
    ''' none of them is checked, button 0 is checked only if the form is visible, so a hidden form
    ''' is left with no tab selected.
    ''' </summary>
    Public Sub CheckChecked()
        If PNL_SizingButtonPanel.Buttons(0).IsChecked Then
            Return  'may not need but this is faster than checking the rest below.
        End If
        If PNL_SizingButtonPanel.Buttons(1).IsChecked Then
            Return  'may not need but this is faster than checking the rest below.
        End If
        If PNL_SizingButtonPanel.Buttons(2).IsChecked Then
            Return  'may not need but this is faster than checking the rest below.
        End If
        If PNL_SizingButtonPanel.Buttons(3).IsChecked Then
            Return  'may not need but this is faster than checking the rest below.
        End If
        If PNL_SizingButtonPanel.Buttons(4).IsChecked Then
            Return  'may not need but this is faster than checking the rest below.
        End If
        If PNL_SizingButtonPanel.Buttons(5).IsChecked Then
            Return  'may not need but this is faster than checking the rest below.
        End If
        If PNL_SizingButtonPanel.Buttons(6).IsChecked Then
            Return  'may not need but this is faster than checking the rest below.
        End If
        If PNL_SizingButtonPanel.Buttons(8).IsChecked Then
            Return  'may not need but this is faster than checking the rest below.
        End If
        If Visible Then
            PNL_SizingButtonPanel.Buttons(0).Properties.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Moves the checked tab one step back (Prev True) or forward among buttons 0 to 8, skipping
    ''' index 7 and any button that is disabled or hidden. It returns the newly checked index, the
    ''' unchanged end index (0 or 8) when already at that end, or -1 when no button qualifies, in
    ''' which case the checked button is left as it was.
    ''' </summary>
    Public Function CheckNext(ByVal Prev As Boolean) As Integer
        Dim tindex As Integer = 0
        Dim checkedindex As Integer
        Dim nextindex As Integer
        Dim startindex As Integer
        Dim endindex As Integer
        ' If no button is checked, the loop runs out and checkedindex ends at Buttons.Count. With
        ' nine buttons and none checked, checkedindex is 9: a forward move then scans from 10 to
        ' 8, runs no iterations and returns -1, while a backward move scans from 8 down to 0.
        For checkedindex = tindex To PNL_SizingButtonPanel.Buttons.Count - 1
            If PNL_SizingButtonPanel.Buttons(checkedindex).IsChecked Then Exit For
        Next
        If checkedindex = 0 AndAlso Prev Then
            Return 0
        End If
        If checkedindex = 8 AndAlso Not Prev Then
            Return 8
        End If

        nextindex = -1
        ' startindex holds the loop's final bound and endindex its step. Example: with button 6
        ' checked and Prev False, the scan tries 7 (skipped) and then 8, and returns -1 if 8 is
        ' disabled or hidden. With button 3 checked and Prev True, the scan tries 2, 1 and 0 in
        ' that order.
        Dim nextStartPosition As Integer = checkedindex + If(Prev, -1, 1)
        startindex = If(Prev, 0, 8)
        endindex = If(Prev, -1, 1)  'loop increment step

        For I As Integer = nextStartPosition To startindex Step endindex
            If I = 7 Then Continue For
            If PNL_SizingButtonPanel.Buttons(I).Properties.Enabled And PNL_SizingButtonPanel.Buttons(I).Properties.Visible Then
                nextindex = I
                Exit For
            End If
        Next
        If nextindex > -1 Then
            PNL_SizingButtonPanel.Buttons(nextindex).Properties.Checked = True
        End If
        Return nextindex
    End Function

    Private Sub SizingConfigPanelForm_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        ' Records the container height minus the splitter position at the moment a resize starts,
        ' so the value reflects the layout before the new size is applied.
        DescriptionHeight = SplitContainerControl1.Height - SplitContainerControl1.SplitterPosition
    End Sub
End Class
