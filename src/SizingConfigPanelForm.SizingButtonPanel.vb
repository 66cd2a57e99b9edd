' Drives the sizing configuration area of the form: a button panel picks which sizing page is
' shown, and the check handler tears down the previous user control, builds the new one and places
' it into the split container. CurrentButton and PreviousButton track the selection. The flags
' SuppressCheckEvent, RefreshingScenario and RefreshingPanel let the checked and unchecked
' handlers decide whether a re-check rebuilds the page or stays silent. After each switch the
' handler updates the lock button, the undo and redo visibility and the menus. Arrow buttons
' scroll the strip of sizing buttons by fixed steps.
Partial Friend Class SizingConfigPanelForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_Copy As System.Windows.Forms.Button
    Public WithEvents BTN_Save As System.Windows.Forms.Button

    ' Flicker fix.
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim Params As System.Windows.Forms.CreateParams = MyBase.CreateParams
            ' ORs one extended style bit onto the inherited parameters so the window is created
            ' with it, keeping every other inherited setting.
            Params.ExStyle = Params.ExStyle Or &H2000000
            Return Params
        End Get
    End Property

#Region "Next Last Button Handling"

    'Changes buttons in the sizing buttons panel
    Private Sub BTN_ButtonPanelRight_Click(sender As Object, e As EventArgs) Handles BTN_ButtonPanelRight.Click
        Dim buttonNumber As Integer = CheckNext(False)
        ' The scroll offset is 60 per step of the CheckNext result, so a result of 3 scrolls to
        ' 180; a result of 8 uses a fixed 100 instead.
        If buttonNumber = 8 Then
            SCL_SizingButtons.HorizontalScroll.Value = 100
        Else
            SCL_SizingButtons.HorizontalScroll.Value = 60 * (buttonNumber)
        End If
    End Sub

    'Changes buttons in the sizing buttons panel
    Private Sub BTN_ButtonPanelLeft_Click(sender As Object, e As EventArgs) Handles BTN_ButtonPanelLeft.Click
        Dim buttonNumber As Integer = CheckNext(True)
        ' Mirrors the right arrow: a result of 0 returns to the start, while a result of 2 scrolls
        ' to 120.
        If buttonNumber = 0 Then
            SCL_SizingButtons.HorizontalScroll.Value = 0
        Else
            SCL_SizingButtons.HorizontalScroll.Value = 60 * (buttonNumber)
        End If
    End Sub

    Private Sub BTN_ButtonPanelLeft_VisibleChanged(sender As Object, e As EventArgs) Handles BTN_ButtonPanelLeft.VisibleChanged
        ' Once the left arrow is hidden, the strip is put back at its start.
        If Not BTN_ButtonPanelLeft.Visible Then
            SCL_SizingButtons.HorizontalScroll.Value = 0
        End If

    End Sub

    Friend Sub ResetSizingPanelOnLoad()
        ' Toggling button 0 off and then on makes the check handler rebuild the first page even if
        ' it was already selected. With RefreshingScenario set, the unchecked handler does not
        ' suppress that rebuild.
        RefreshingScenario = True
        PNL_SizingButtonPanel.Buttons.Item(0).Properties.Checked = False
        PNL_SizingButtonPanel.Buttons.Item(0).Properties.Checked = True
        ShowOrHideDDCButton()
        RefreshingScenario = False

    End Sub

    Friend Sub ShowOrHideDDCButton()
        ' Button 6 and status group 6 follow the dependent design case setting together, and the
        ' group heights are recomputed after the visibility change.
        PNL_SizingButtonPanel.Buttons.Item(6).Properties.Visible = OptimizationData.DependentDesignCase
        NVB_Status.Groups.Item(6).Visible = OptimizationData.DependentDesignCase
        SetStatusGroupHeights()
    End Sub
    Friend Function GetCurrentSizingPanel() As sizingpanelButtonsEnum
        Return CurrentButton
    End Function
    Friend Sub SetPanel(ByVal panel As sizingpanelButtonsEnum)
        PNL_SizingButtonPanel.Buttons.Item(panel).Properties.Checked = True
    End Sub

    Private Sub PNL_SizingButtonPanel_ButtonChecked(sender As Object, e As DevExpress.XtraBars.Docking2010.ButtonEventArgs) Handles PNL_SizingButtonPanel.ButtonChecked
        ' Set by the unchecked handler so that re-checking the current button does not rebuild the
        ' page.
        If SuppressCheckEvent Then Exit Sub
        ' The container stays hidden while its content is replaced; PlaceUCIntoPanelControl, or
        ' the Cost DB and Else branches, show it again.
        SplitContainerControl1.Visible = False
        PreviousButton = CurrentButton
        CurrentButton = e.Button.Properties.Tag
        ' The sizing undo list is kept only when moving to or from Summary; for example, Objective
        ' to Candidate Sets clears it, but Objective to Summary does not.
        If (CurrentButton <> sizingpanelButtonsEnum.sizingpanelSummary) And (PreviousButton <> sizingpanelButtonsEnum.sizingpanelSummary) Then
            UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
        End If
        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSummary Then
            BTN_Lock.Down = False
            BTN_Lock.Caption = "Lock Panel"
            BTN_Lock.ImageOptions.Image = My.Resources.Sizing_16x16_Unlocked
        End If
        ' Summary has no lock, so it is forced unlocked and the lock button is disabled.
        BTN_Lock.Enabled = CurrentButton <> sizingpanelButtonsEnum.sizingpanelSummary
        Dim i As Integer
        ' Unchecks every other checked button among indexes 0 to 8, skipping index 7, so only the
        ' clicked one stays selected among them.
        For i = 0 To 8
            If i = 7 Then Continue For
            If PNL_SizingButtonPanel.Buttons.Item(i) Is e.Button Then
                'do nothing
            Else
                If PNL_SizingButtonPanel.Buttons.Item(i).IsChecked Then
                    PNL_SizingButtonPanel.Buttons.Item(i).Properties.Checked = False
                End If

            End If

        Next
        ' Disposing a control removes it from its parent's collection, so the loop runs backwards
        ' to keep the indexes valid; Clear then empties whatever remains.
        For i = SplitContainerControl1.Panel1.Controls.Count - 1 To 0 Step -1
            SplitContainerControl1.Panel1.Controls(i).Dispose()
        Next
        SplitContainerControl1.Panel1.Controls.Clear()
        SplitContainerControl1.Panel1.ShowCaption = False

        Select Case e.Button.Properties.Tag
            Case sizingpanelButtonsEnum.sizingpanelObjective
                Dim ob = New SizingObjectiveUC()
                PlaceUCIntoPanelControl(ob, sizingpanelButtonsEnum.sizingpanelObjective)
            Case sizingpanelButtonsEnum.sizingpanelSizeCostAssignments
                Dim os = New SizingCostAssignmentsUC()
                PlaceUCIntoPanelControl(os, sizingpanelButtonsEnum.sizingpanelSizeCostAssignments)
                os.ControlRefresh()
            Case sizingpanelButtonsEnum.sizingpanelCandidateSets
                Dim cs = New SizingCandidateSetsUC()
                PlaceUCIntoPanelControl(cs, sizingpanelButtonsEnum.sizingpanelCandidateSets)
            Case sizingpanelButtonsEnum.sizingpanelDesignRequirements
                Dim dr = New SizingDesignRequirementsUC
                PlaceUCIntoPanelControl(dr, sizingpanelButtonsEnum.sizingpanelDesignRequirements)
            Case sizingpanelButtonsEnum.sizingpanelSizingMethod
                Dim m = New SizingMethodUC
                PlaceUCIntoPanelControl(m, sizingpanelButtonsEnum.sizingpanelSizingMethod)
            Case sizingpanelButtonsEnum.sizingpanelCostDB
                Dim db = New SizingCostDatabaseUC
                PlaceUCIntoPanelControl(db, sizingpanelButtonsEnum.sizingpanelCostDB)
                ' PlaceUCIntoPanelControl leaves the container hidden for this page, so the split
                ' position is set before it appears: 28 when noObjsFlag is set, otherwise 665,
                ' with pnlClickFlag raised around the change.
                If db.MinimizeModifyGrid Then
                    db.pnlClickFlag = True
                    db.SPL.SplitPosition = If(db.noObjsFlag, 28, 665)
                    db.pnlClickFlag = False
                    db.PNL_ModifyDB.Visible = True
                End If
                SplitContainerControl1.Visible = True
            Case sizingpanelButtonsEnum.sizingpanelDependentDesignCases
                Dim ddcs = New SizingDependentDesignCaseUC
                PlaceUCIntoPanelControl(ddcs, sizingpanelButtonsEnum.sizingpanelDependentDesignCases)
            Case sizingpanelButtonsEnum.sizingpanelSummary
                Dim sum = New SizingSummaryUC
                PlaceUCIntoPanelControl(sum, sizingpanelButtonsEnum.sizingpanelSummary)

            Case Else
                SplitContainerControl1.Visible = True
        End Select


        ' Only for the first page shown is the splitter moved to the full container height.
        If FirstPanelLoad Then
            FirstPanelLoad = False
            SplitContainerControl1.SplitterPosition = SplitContainerControl1.Height
        End If
        Panel1.AutoScroll = True
        Panel1.AutoScrollPosition = New Point(0, 0)
        ' Summary keeps the unlocked state set above; other pages take their saved lock state,
        ' keyed by the button tag.
        If Not (e.Button.Properties.Tag = sizingpanelButtonsEnum.sizingpanelSummary) Then BTN_Lock.Down = OptimizationData.PanelLockStatus(e.Button.Properties.Tag)
        If BTN_Lock.Down Then
            BTN_Lock.ImageOptions.Image = My.Resources.Sizing_16x16_Locked
        Else
            BTN_Lock.ImageOptions.Image = My.Resources.Sizing_16x16_Unlocked
        End If
        ' Undo and redo are offered only on the cost assignments page, the page whose undo list
        ' survives the rule above.
        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            BTN_Undo.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BTN_Redo.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

        Else
            BTN_Undo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BTN_Redo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        End If
        SetOptControlStatus()
        ChangeMenus(6)
    End Sub
    Private Sub PlaceUCIntoPanelControl(ByVal UC As UserControl, ByVal button As sizingpanelButtonsEnum)
        ' Fills Panel1 and sets the page description with an empty extra text. The Cost DB page is
        ' made visible by its own branch in the check handler, after its layout is set.
        UC.Dock = DockStyle.Fill
        SplitContainerControl1.Panel1.Controls.Add(UC)
        FillDescriptionText(button, "")
        If button = sizingpanelButtonsEnum.sizingpanelCostDB Then
            'do nothing
        Else
            SplitContainerControl1.Visible = True
        End If

    End Sub
    Private Sub PNL_SizingButtonPanel_ButtonUnchecked(sender As Object, e As DevExpress.XtraBars.Docking2010.ButtonEventArgs) Handles PNL_SizingButtonPanel.ButtonUnchecked
        ' If the selected page's button is unchecked outside a panel refresh, it is checked again
        ' so the current page stays selected. The re-check rebuilds the page only while
        ' RefreshingScenario is set; otherwise SuppressCheckEvent silences it and is reset right
        ' after.
        If CurrentButton = e.Button.Properties.Tag And RefreshingPanel = False Then
            If Not RefreshingScenario Then
                SuppressCheckEvent = True
            End If
            e.Button.Properties.Checked = True
            SuppressCheckEvent = False
        End If

    End Sub

#End Region

    Private Sub SCL_SizingButtons_Resize(sender As Object, e As EventArgs) Handles SCL_SizingButtons.Resize

    End Sub

End Class
