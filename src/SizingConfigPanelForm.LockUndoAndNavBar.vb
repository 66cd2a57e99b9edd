Imports DevExpress.XtraNavBar
Imports DevExpress.XtraEditors.ButtonPanel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars

Partial Friend Class SizingConfigPanelForm
    Inherits System.Windows.Forms.Form

#Region " Variables "
    ' IMPORTANT: Don't change the following variables names or type; they're used by many CLM procedures.
    ' if a sizing item is undefined, this array contains the name of the pipe, vessel,... defined in the list under the title[o]. It is saved to the *.txt file
    'button that was clicked
    'TRUE if all items on a panel are defined - changes the lock/unlock icon to indicate something is undefined

#End Region


#Region " Menu Buttons "

    Friend Sub OptLevelChanged()
        'this is called from the "frmOptimizationLevel" OK button

        Dim srOrCo As String = GetSizingCostString(False)

        Select Case OptimizationData.OptimizeLevel

            Case sizingLevelEnum.sizingLevelDoNotSize 'the order of these tests must be maintained
                BTN_SizingLevel.BackColor = ControlPaint.LightLight(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized))
                BTN_SizingLevel.Image = My.Resources.Sizing_NoSizing_Config
                ToolTip1.SetToolTip(BTN_SizingLevel, "Sizing Level: Do Not Size")
                ' Buttons 0 and 3 are never changed by this method, so they keep whatever state
                ' they already had.
                PNL_SizingButtonPanel.Buttons(5).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(2).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(1).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = False 'pricing
                PNL_SizingButtonPanel.Buttons(6).Properties.Enabled = False 'checklist

            Case sizingLevelEnum.sizingLevelCalcOnly   'the order of these tests must be maintained
                BTN_SizingLevel.BackColor = ControlPaint.LightLight(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCostOnly))

                Select Case OptimizationData.ObjectiveCategory
                    Case optobjCategoryEnum.optobjCatMonetary
                        BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config
                    Case optobjCategoryEnum.optobjCatEngineering
                        ' ObjectiveCostType is read from index 1, so only the first objective cost
                        ' type picks the image. A cost type other than the four listed leaves the
                        ' previous image in place.
                        If OptimizationData.NumObjectiveCostTypes > 0 Then
                            Select Case OptimizationData.ObjectiveCostType(1)
                                Case optobjCostTypeEnum.optobjCostTypePipeWeight
                                    BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_PipeWeight
                                Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                                    BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_PipeFluidWeight
                                Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                                    BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_Volume
                                Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                                    BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_SArea
                            End Select
                        Else       'check to see if an info-only cost type can be shown
                            ' Info-only types are tried in a fixed priority: pipe weight, then
                            ' pipe fluid weight, volume, inner surface. If none is present the
                            ' image is not changed.
                            If OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypePipeWeight) Then
                                BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_PipeWeight
                            ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypePipeFluidWeight) Then
                                BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_PipeFluidWeight
                            ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeFlowVolume) Then
                                BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_Volume
                            ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeInnerSurface) Then
                                BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_SArea
                            End If
                        End If
                    Case Else
                        BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config
                End Select

                ' For example, with srOrCo = "Cost" this reads "Sizing Level: Calculate Cost, Do
                ' Not Size".
                ToolTip1.SetToolTip(BTN_SizingLevel, "Sizing Level: Calculate " & srOrCo & ", Do Not Size")

                PNL_SizingButtonPanel.Buttons(5).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(2).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(1).Properties.Enabled = True
                ' For a non-monetary objective, button 4 is left as it was rather than disabled
                ' here; ObjectiveTypeChanged disables it for an Engineering objective.
                If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then
                    'don't enabled pricing for a engineering objective
                    PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = True
                End If
                PNL_SizingButtonPanel.Buttons(6).Properties.Enabled = False

            Case sizingLevelEnum.sizingLevelSizing, sizingLevelEnum.sizingLevelContinuousSizing
                BTN_SizingLevel.BackColor = ControlPaint.LightLight(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized))
                BTN_SizingLevel.Image = My.Resources.Sizing_SizingOn_Config

                If OptimizationData.OptimizeLevel = sizingLevelEnum.sizingLevelSizing Then
                    ToolTip1.SetToolTip(BTN_SizingLevel, "Sizing Level: Perform Sizing (Discrete)")
                Else
                    ToolTip1.SetToolTip(BTN_SizingLevel, "Sizing Level: Perform Sizing (Continuous)")
                End If

                PNL_SizingButtonPanel.Buttons(5).Properties.Enabled = True
                PNL_SizingButtonPanel.Buttons(2).Properties.Enabled = True
                PNL_SizingButtonPanel.Buttons(1).Properties.Enabled = True
                If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then
                    'don't enabled pricing for a engineering objective
                    PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = True     'pricing
                End If
                PNL_SizingButtonPanel.Buttons(6).Properties.Enabled = True

        End Select

        ' The caption depends only on srOrCo, not on the sizing level, so it is updated for every
        ' level.
        If srOrCo = "Cost" Then
            PNL_SizingButtonPanel.Buttons(1).Properties.Caption = "Size/Cost" & vbCrLf & "Assignments"
        Else
            PNL_SizingButtonPanel.Buttons(1).Properties.Caption = "Sizing" & vbCrLf & "Assignments"
        End If

    End Sub

    ''' <summary>
    ''' A category other than Monetary or Engineering changes nothing.
    ''' </summary>
    Friend Sub ObjectiveTypeChanged(ByVal type As optobjCategoryEnum)
        'called when OptimizationData.ObjectiveCategory changes; objective type can be either Monetary or Engineering
        If type = optobjCategoryEnum.optobjCatMonetary Then
            PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = True  'enabled pricing for a monetary objective
            GRP_CostAssign.Caption = "Cost Assignments"
        ElseIf type = optobjCategoryEnum.optobjCatEngineering Then
            PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = False  'don't enabled pricing for a engineering objective
            GRP_CostAssign.Caption = "Sizing Assignments"
        End If
    End Sub

    ''' <summary>
    ''' Clicking the level button checks panel button 0.
    ''' </summary>
    Private Sub BTN_SizingLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SizingLevel.Click
        'active sizing level button
        PNL_SizingButtonPanel.Buttons(0).Properties.Checked = True
    End Sub

    Friend Sub SetLockStatus(ByVal button As Integer, ByVal state As Boolean)
        'set the state of the lock status array item to Locked(True), or unlocked
        OptimizationData.PanelLockStatus(button) = state                'button 0 is always locked
    End Sub

    Friend Sub LockAllSizingControls()
        ' Only panels with enum values from sizingpanelObjective through 6 are changed; any other
        ' index keeps its stored lock state.
        For ii As Integer = sizingpanelButtonsEnum.sizingpanelObjective To 6
            SetLockStatus(ii, True)
        Next

        ' With the flag set, BTN_Lock_ItemClick skips its own icon, caption and lock-status
        ' changes and only tells the current panel's control to refresh. The flag is cleared at
        ' once so later user clicks take the full path.
        LockingAllFlag = True
        BTN_Lock_ItemClick(Nothing, Nothing)
        LockingAllFlag = False

        If CurrentButton <> sizingpanelButtonsEnum.sizingpanelSummary Then
            'a low level method will call this method if the CurrentButton  = sizingpanelButtonsEnum.sizingpanelSummary twice, once from unlocked to locked, then
            'again from locked to unlocked, therefore this If-Then test is required
            BTN_Lock.Caption = "Unlock Panel"
            ' Clearing first keeps the SuperTip to a single line.
            BTN_Lock.SuperTip.Items.Clear()
            BTN_Lock.SuperTip.Items.Add("Unlock controls on this panel")
        End If

        'update the status icons, lock is defined as something, not undefined items
        RefreshSizingIconsStatus(undefinedItems, IsDefined)

    End Sub

    Friend Sub UnlockAllSizingControls()
        For ii As Integer = sizingpanelButtonsEnum.sizingpanelObjective To 6
            SetLockStatus(ii, False)
        Next

        LockingAllFlag = True
        BTN_Lock_ItemClick(Nothing, Nothing)
        LockingAllFlag = False
        BTN_Lock.Caption = "Lock Panel"
        BTN_Lock.SuperTip.Items.Clear()
        BTN_Lock.SuperTip.Items.Add("Lock controls on this panel")

        'update the status icons, lock is defined as something, not undefined items
        RefreshSizingIconsStatus(undefinedItems, IsDefined)
    End Sub

    Friend Sub BTN_Lock_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTN_Lock.ItemClick

        ' The summary panel has no lock: this leaves the button, the stored lock state and every
        ' panel control untouched.
        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSummary Then Exit Sub

        If Not LockingAllFlag Then
            If BTN_Lock.Down Then
                BTN_Lock.ImageOptions.Image = My.Resources.Sizing_16x16_Locked
                BTN_Lock.Caption = "Unlock Panel"
                BTN_Lock.SuperTip.Items.Clear()
                BTN_Lock.SuperTip.Items.Add("Unlock controls on this panel")
            Else
                BTN_Lock.ImageOptions.Image = My.Resources.Sizing_16x16_Unlocked
                BTN_Lock.Caption = "Lock Panel"
                BTN_Lock.SuperTip.Items.Clear()
                BTN_Lock.SuperTip.Items.Add("Lock controls on this panel")
            End If

            RefreshMenuLockText()  'refresh the FORMMenus.tb_Tools_SizingLockCurrent menu pick

            'save the locking status of this CL_L_M panel
            SetLockStatus(CurrentButton, BTN_Lock.Down)
            'update the status icons, lock is defined as something, not undefined items
            RefreshSizingIconsStatus(undefinedItems, IsDefined)
        End If

        Select Case CurrentButton

            Case sizingpanelButtonsEnum.sizingpanelDependentDesignCases
            Case sizingpanelButtonsEnum.sizingpanelObjective
                ' Controls.Find searches child controls by Name, recursively. No match means that
                ' panel is not loaded and nothing is refreshed. A match of another type makes
                ' DirectCast throw.
                Dim theControls() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingObjectiveUC", True)
                If theControls.Length > 0 Then
                    Dim oneControl As SizingObjectiveUC = DirectCast(theControls(0), SizingObjectiveUC)
                    oneControl.LockStatusChanged()
                End If
            Case sizingpanelButtonsEnum.sizingpanelSizeCostAssignments
                Dim theControls() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostAssignmentsUC", True)
                If theControls.Length > 0 Then
                    Dim oneControl As SizingCostAssignmentsUC = DirectCast(theControls(0), SizingCostAssignmentsUC)
                    oneControl.LockStatusChanged()

                    If OptimizationData.PanelLockStatus(sizingpanelButtonsEnum.sizingpanelSizeCostAssignments) Then
                        'this panel's controls are locked
                        BTN_Undo.Enabled = False
                        BTN_Redo.Enabled = False
                    Else
                        'this panel's controls are unlocked
                        If BTN_Lock.Caption = "Lock Panel" Then
                            CheckForEnableUndo()    'the Undo process is allowed only when the panel is not locked
                        End If
                    End If
                End If
            Case sizingpanelButtonsEnum.sizingpanelCandidateSets
                Dim theControls() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCandidateSetsUC", True)
                If theControls.Length > 0 Then
                    Dim oneControl As SizingCandidateSetsUC = DirectCast(theControls(0), SizingCandidateSetsUC)
                    oneControl.LockStatusChanged()
                End If
            Case sizingpanelButtonsEnum.sizingpanelDesignRequirements
                Dim theControls() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingDesignRequirementsUC", True)
                If theControls.Length > 0 Then
                    Dim oneControl As SizingDesignRequirementsUC = DirectCast(theControls(0), SizingDesignRequirementsUC)
                    oneControl.LockStatusChanged()
                End If
            Case sizingpanelButtonsEnum.sizingpanelCostDB
                Dim theControls() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostDatabaseUC", True)
                If theControls.Length > 0 Then
                    Dim oneControl As SizingCostDatabaseUC = DirectCast(theControls(0), SizingCostDatabaseUC)
                    oneControl.LockStatusChanged()
                End If
            Case sizingpanelButtonsEnum.sizingpanelSizingMethod
                Dim theControls() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingMethodUC", True)
                If theControls.Length > 0 Then
                    Dim oneControl As SizingMethodUC = DirectCast(theControls(0), SizingMethodUC)
                    oneControl.LockStatusChanged()
                End If
        End Select

    End Sub

    Friend Sub RefreshMenuLockText()
        'Set the text of the Lock User menupick to Lock or Unlock
        If GlobalMod.FORMSizingPanel.BTN_Lock.Down Then
            FORMMenus.tb_Tools_SizingLockCurrent.Image = My.Resources.Sizing_16x16_Locked
            FORMMenus.tb_Tools_SizingLockCurrent.Text = "Unlock Panel"
        Else
            FORMMenus.tb_Tools_SizingLockCurrent.Image = My.Resources.Sizing_16x16_Unlocked
            FORMMenus.tb_Tools_SizingLockCurrent.Text = "Lock Panel"
        End If
    End Sub

    ''' <summary>
    ''' Changes only the caption; the lock image and SuperTip are left as they are.
    ''' </summary>
    Friend Sub SetNavBarLockText(ByVal state As Boolean)
        If state Then
            BTN_Lock.Caption = "Unlock Panel"
        Else
            BTN_Lock.Caption = "Lock Panel"
        End If
    End Sub

    Friend Sub CheckForEnableUndo()
        'enable the undo pick button if there are any items saved in the undo/redo array and MODVAR.Undo.FlagState  = True

        LoadUndoRedoMenus(BTN_Undo, MNU_Undo, BTN_Redo, MNU_Redo, UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)

    End Sub

    Friend Sub MNU_Undo_SubItemClick(ByVal o As Object, ByVal e As ItemClickEventArgs)
        ' The clicked item is converted to RENVEVIABarButtonItem; an item of another type would fail
        ' here.
        Dim subItem As RENVEVIABarButtonItem = e.Item

        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            Dim theControls() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostAssignmentsUC", True)
            If theControls.Length > 0 Then
                Dim oneControl As SizingCostAssignmentsUC = DirectCast(theControls(0), SizingCostAssignmentsUC)
                ' Passes the value stored on the chosen menu entry; the Undo button itself always
                ' passes 1.
                oneControl.Undo(subItem.UserData)
            End If
        End If
    End Sub

    Friend Sub MNU_Redo_SubItemClick(ByVal o As Object, ByVal e As ItemClickEventArgs)
        Dim subItem As RENVEVIABarButtonItem = e.Item

        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            Dim theControls() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostAssignmentsUC", True)
            If theControls.Length > 0 Then
                Dim oneControl As SizingCostAssignmentsUC = DirectCast(theControls(0), SizingCostAssignmentsUC)
                oneControl.Redo(subItem.UserData)
            End If
        End If
    End Sub

    Friend Sub BTN_Undo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTN_Undo.ItemClick

        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            Dim theControls() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostAssignmentsUC", True)
            If theControls.Length > 0 Then
                Dim oneControl As SizingCostAssignmentsUC = DirectCast(theControls(0), SizingCostAssignmentsUC)
                ' Undoes only the most recent action.
                oneControl.Undo(1)
            End If
        End If

    End Sub

    Friend Sub BTN_Redo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTN_Redo.ItemClick

        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            Dim theControls() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostAssignmentsUC", True)
            If theControls.Length > 0 Then
                Dim oneControl As SizingCostAssignmentsUC = DirectCast(theControls(0), SizingCostAssignmentsUC)
                oneControl.Redo(1)  'redo the last item only
            End If
        End If
    End Sub

    Friend Sub BTN_LockAll_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTN_LockAll.ItemClick
        'called when the Lock All popup menupick is clicked
        LockAllSizingControls()

        If CurrentButton <> sizingpanelButtonsEnum.sizingpanelSummary Then
            ' Matches BTN_Lock_ItemClick, which ignores the summary panel, so the lock button is
            ' not pressed there.
            BTN_Lock.Down = True
        End If

        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            ' A locked cost-assignments panel must not offer undo or redo.
            BTN_Undo.Enabled = False
            BTN_Redo.Enabled = False
        End If

        'refresh the main menu lock item
        RefreshMenuLockText()
    End Sub

    Friend Sub BTN_UnlockAll_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTN_UnlockAll.ItemClick
        UnlockAllSizingControls()

        ' Unlike Lock All, the button is released even on the summary panel.
        BTN_Lock.Down = False

        ' Needed because BTN_Lock_ItemClick may have run before the caption changed to "Lock
        ' Panel" and so not refreshed the undo buttons.
        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            'sets the BTN_undo.Enabled = True or False based on the sizingpanelButtonsEnum.sizingpanelSizeCostAssignments lock state
            CheckForEnableUndo()
        End If

        RefreshMenuLockText()
    End Sub

    Friend Sub BTN_ShowPanel_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTN_ShowPanel.ItemClick
        'shows the sizing checklist in the call level and lock panel
        'set the checklist to be visible when first started...TFS1394
        FormChecklist.CheckListUC_OnForm.LBL_Check_OptControl_DoubleClick(Nothing, Nothing)
    End Sub
#End Region

#Region " Navigation Bar "

    Private Sub SetStatusGroupHeights()
        'resize the status group properties; this method is called only from the event methods below and the RefreshFormSizes method
        'if the user is not expanding or contracting all groups at once, resize all groups
        If ContractingOrExpandingAll Then Exit Sub

        Dim GroupCount As Integer
        Dim ScaledHeight As Integer
        ' Keeps the GroupCollapsed/GroupExpanded handlers from calling this method again while
        ' group heights are being changed.
        SuppressNavGroupResize = True
        ' BeginUpdate must be matched by EndUpdate on every exit from this method.
        NVB_Status.BeginUpdate()

        ' Space left for group bodies: the control height less 20 per group header, less a fixed
        ' 30 + 15. The header count drops by one when DependentDesignCase is 0. Example: height
        ' 400, 5 groups, DependentDesignCase 0 gives 400 - 20*4 - 45 = 275.
        ScaledHeight = NVB_Status.Height - 20 * If(OptimizationData.DependentDesignCase = 0, NVB_Status.Groups.Count - 1, NVB_Status.Groups.Count) - 30 - 15
        GroupCount = 0
        For Each oneGroup As NavBarGroup In NVB_Status.Groups
            If oneGroup.Expanded And oneGroup.Visible Then GroupCount += 1
        Next

        ' Without this exit the division below would divide by zero and fail converting back to
        ' Integer. The flag reset and EndUpdate must stay on this path too, or group events stay
        ' suppressed and the control never repaints.
        If GroupCount = 0 Then
            SuppressNavGroupResize = False
            NVB_Status.EndUpdate()
            Exit Sub
        End If

        ' / gives a Double, and assigning it back to the Integer rounds to the nearest whole
        ' number, halves to even. Example: 275 / 3 = 91.67 stores 92, and 275 / 2 = 137.5 stores
        ' 138.
        ScaledHeight /= GroupCount

        For Each oneGroup As NavBarGroup In NVB_Status.Groups
            If oneGroup.Expanded And oneGroup.Visible Then
                oneGroup.GroupClientHeight = ScaledHeight
            End If
        Next

        SuppressNavGroupResize = False
        NVB_Status.EndUpdate()
    End Sub

    Private Sub NavBarControl1_ActiveGroupChanged(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarGroupEventArgs) Handles NVB_Status.ActiveGroupChanged
        ' Toggles the group rather than only opening it, so activating an open group closes it.
        e.Group.Expanded = Not e.Group.Expanded
    End Sub

    Private Sub NavBarControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NVB_Status.MouseDown
        Dim hitInfo As NavBarHitInfo = NVB_Status.CalcHitInfo(e.Location)
        ' Only a click on a group header toggles it; clicks elsewhere are ignored.
        If hitInfo.HitTest = NavBarHitTest.GroupHeader Then
            hitInfo.Group.Expanded = Not hitInfo.Group.Expanded
        End If
    End Sub

    Private Sub NavBarControl1_GroupCollapsed(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarGroupEventArgs) Handles NVB_Status.GroupCollapsed
        If Not SuppressNavGroupResize Then SetStatusGroupHeights()
    End Sub

    Private Sub NavBarControl1_GroupExpanded(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarGroupEventArgs) Handles NVB_Status.GroupExpanded
        If Not SuppressNavGroupResize Then SetStatusGroupHeights()
    End Sub
#End Region

#Region " Undefined Sizing Item Actions "


    Private Sub BTN_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Save.Click

        Dim TitleStr As String = "Save Undefined Sizing Items As"
        Dim FilterStr As String = "Text (*.txt)|*.txt"
        Dim DefaultExt As String = ".txt"
        Dim InitialFileName As String = "Undefined Sizing Items.txt"

        Dim RetVal As DialogResult
        RetVal = COMMON.DisplaySaveFileDialog(TitleStr, FilterStr, DefaultExt, InitialFileName, Nothing, Nothing, True)

        'If the user pressed cancel on the CM Dialog, then just exit
        If RetVal = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        ElseIf Err.Number Then
            Dim sb As New Text.StringBuilder ' to store error messages

            'there was a problem with the dialog, let the user know
            sb.AppendLine("The following error occurred while saving to file:")
            sb.AppendLine()
            ' Indents the error text by six spaces under the heading line.
            sb.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))      'indent the number string

            ShowMessage(sb, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing) 'TFS 822
            Exit Sub
        End If

        ' FreeFile returns a file number not already open. OpenMode.Output creates the file or
        ' overwrites an existing one.
        Dim FileNumber As Integer = FreeFile()
        FileOpen(FileNumber, FORMMDI.CMDialogSave.FileName, OpenMode.Output) 'TFS1966

        Dim SaveText As String = GetUndefinedTextAsOneString(True)
        ' Write encloses the string in double quotes, so the saved file starts and ends with a
        ' quotation mark.
        Write(FileNumber, SaveText)
        FileClose(FileNumber)
    End Sub

    Private Sub BTN_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Copy.Click
        Dim CopyText As String = GetUndefinedTextAsOneString(False)
        With My.Computer.Clipboard
            ' The clipboard is cleared first, so when there is no text it ends up empty rather
            ' than keeping earlier content.
            .Clear()
            If CopyText IsNot Nothing Then .SetText(CopyText)
        End With
    End Sub
#End Region

End Class
