' Event handlers for the pipe form keep its inputs consistent with each other. Radio-button
' handlers enable, disable, clear or default related fields, including the optimization,
' wavespeed, friction source, line color and size, upstream loss angle and reference pressure
' options. Label handlers jump to or pop up the connected junctions, and grid and list handlers
' edit the elevation table, the design alert selection and equivalent lengths. The handlers share
' form state such as CurrentPipeIndex, PipeObj, HighlightOn, JumpToJctIndex and
' ImportingElevationTable. Option Compare Text makes string comparisons such as "None", "(User
' Specified)" and the menu item names case-insensitive.
Option Compare Text
Imports C1.Win.C1FlexGrid.Classic

Partial Class PipeForm
    Inherits System.Windows.Forms.Form

    '    Returns: None
    '    Sub updates optimization controls on form
    Private Sub OPT_Optimize_Optimize_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_Optimize_Optimize.CheckedChanged

        ' CheckedChanged fires both when a button loses its check and when it gains it, so
        ' returning on the unchecked event leaves the work to the handler of the newly checked
        ' button.
        If OPT_Optimize_Optimize.Checked = False Then 'nothing changed, don't waste anymore time with this sub
            Exit Sub
        End If

        'if user changes optimization, there is a particular form look to enforce
        Call SetOptControls()

        ' The second argument is the optimize choice (0 for do not optimize, 1 for optimize) and
        ' the third is the cost choice (0 do not include, 1 report only, 2 all), with the number
        ' of selected constraints last; for example Optimize with Report Only passes (1, 1,
        ' count), and if no cost button is checked no call is made.
        If OPT_Optimize_DoNotOptimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 2, LST_Constraints.SelectedIndices.Count)
            End If
        ElseIf OPT_Optimize_Optimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedIndices.Count)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same work as the Optimize handler, triggered from the other button of the pair, with the
    ''' same argument mapping for CheckOptimizationOnTab.
    ''' </summary>
    Private Sub OPT_Optimize_DoNotOptimize_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_Optimize_DoNotOptimize.CheckedChanged

        If OPT_Optimize_DoNotOptimize.Checked = False Then 'nothing changed, don't waste anymore time with this sub
            Exit Sub
        End If

        'if user changes optimization, there is a particular form look to enforce
        Call SetOptControls()

        If OPT_Optimize_DoNotOptimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 0, 2, LST_Constraints.SelectedIndices.Count)
            End If
        ElseIf OPT_Optimize_Optimize.Checked Then
            If OPT_IncludeCost_DoNotInclude.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 0, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_ReportOnly.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 1, LST_Constraints.SelectedIndices.Count)
            ElseIf OPT_IncludeCost_All.Checked = True Then
                Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedIndices.Count)
            End If
        End If

    End Sub

    '==============================================================================================
    '==============================================================================================
    '==============================================================================================
    '==============================================================================================
    Private Sub OPT_Wavespeed_User_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_Wavespeed_User.CheckedChanged
        ' A user-entered wavespeed turns off every input it would otherwise be derived from
        ' (restraint, C1, wall thickness, modulus, Poisson ratio), leaving only TXT_Wavespeed
        ' editable; OPT_Wavespeed_Calculated_CheckedChanged reverses each of these steps.
        CMB_RestraintType.SelectedIndex = CMB_RestraintType.AFTListGetIndex(4) 'stores the enum value for "Unrested"
        Call EnableComboBox(CMB_RestraintType, False, True) 'disable the combo, but let it display 'unrestrained'
        Me.LBL_RestraintType.Enabled = False
        Me.TXT_C1.Text = ""
        Call EnableTextBox(TXT_C1, False, False, False)
        Me.LBL_C1.Enabled = False

        Call EnableTextBox(TXT_Wavespeed, True, False, False)
        ' Focus is attempted only when the box can actually take it, since a disabled or hidden
        ' control does not accept focus.
        If TXT_Wavespeed.Enabled And TXT_Wavespeed.Visible Then
            TXT_Wavespeed.Focus()
        End If

        ' The wall thickness and modulus unit combos are disabled together with their text boxes
        ' so that no unit can be changed for a value that is not in use.
        Me.LBL_WallThickness.Enabled = False
        Call EnableTextBox(TXT_WallThickness, False, False, True)
        CMB_WallThicknessUnits.Enabled = False
        Me.LBL_ModulusElasticity.Enabled = False
        Call EnableTextBox(TXT_ModulusElasticity, False, False, True)
        CMB_ModulusElasticityUnits.Enabled = False
        Me.LBL_PoissonRatio.Enabled = False
        Call EnableTextBox(TXT_PoissonRatio, False, False, True)

        ' Highlighting is toggled off and back on so that, when it is on, it is reapplied to match
        ' the fields whose enabled state just changed.
        If HighlightOn Then
            Call ToggleHighlightTwice()
        End If

    End Sub
    '==============================================================================================
    Private Sub OPT_Wavespeed_Calculated_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_Wavespeed_Calculated.CheckedChanged

        ' Turning calculation back on re-enables the property labels and unit combos, then decides
        ' below where the property values come from.
        Me.LBL_WallThickness.Enabled = True
        Me.LBL_ModulusElasticity.Enabled = True
        Me.LBL_PoissonRatio.Enabled = True
        CMB_WallThicknessUnits.Enabled = True
        CMB_ModulusElasticityUnits.Enabled = True

        ' For a user-specified material the three property boxes are opened for typing; for any
        ' other material the type combo's handler is run as though its selection changed, so it
        ' sets those fields from the chosen type.
        If CMB_Material.Text = "(User Specified)" Then
            Call EnableTextBox(TXT_WallThickness, True, False, False)
            Call EnableTextBox(TXT_ModulusElasticity, True, False, False)
            Call EnableTextBox(TXT_PoissonRatio, True, False, False)
        Else
            Call CMB_Type_SelectedIndexChanged(CMB_Type, New System.EventArgs())
        End If

        CMB_RestraintType.Enabled = True
        ' The restraint combo is enabled again, undoing the display-only state set by the user
        ' wavespeed handler.
        Call EnableComboBox(CMB_RestraintType, True, False)
        Me.LBL_RestraintType.Enabled = True
        ' SelectedIndex <= 0 covers both no selection (-1) and the first entry, and in either case
        ' the combo moves to the entry whose stored value is 1.
        If CMB_RestraintType.SelectedIndex <= 0 Then CMB_RestraintType.SelectedIndex = CMB_RestraintType.AFTListGetIndex(1)
        ' The restraint default is set before this call so that the label reflects the final
        ' selection.
        Call CMB_RestraintType_SelectedIndexChanged(CMB_RestraintType, New System.EventArgs()) 'init the label with the restraint type
        Me.LBL_C1.Enabled = True
        ' LBL_C1 is enabled before the C1 text handler is forced to run, so that handler sees the
        ' enabled state.
        Call TXT_C1_TextChanged(TXT_C1, New System.EventArgs()) 'force update of C1 code control
        ' The wavespeed box is disabled last because in this mode its value is computed, not
        ' typed.
        Call EnableTextBox(TXT_Wavespeed, False, False, False)

        If HighlightOn Then
            Call ToggleHighlightTwice()
        End If

    End Sub
    '==============================================================================================
    Private Sub OPT_FrictionDatabase_Unspecified_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_FrictionDatabase_Unspecified.CheckedChanged
        Dim friction_units As String
        Dim temp_bool As Boolean

        ' With no database source, friction is typed directly, so the friction box is enabled.
        Call EnableTextBox(Me.TXT_Friction, True, False, False)
        ' The current units text is saved before the roughness list is reloaded so that the same
        ' unit can be selected again afterwards.
        friction_units = Me.CMB_FrictionUnits.Text

        ' update roughness type combo
        Call PIPEMod.Load_Roughness_Text(CMB_FrictionType)
        ' For either equivalent-length loss method, the roughness type combo is forced to the
        ' entry given by GetRoughText(3); for all other methods the saved friction unit is
        ' restored instead.
        Select Case SystemData.AltLossFactorMethod ' force the M or V roughness text based on AltLossMethod
            Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                temp_bool = Change_ComboBox_ListIndex(CMB_FrictionType, PIPEMod.GetRoughText(3), True, False, False)
            Case Else
                ' The unit is reselected by its text only when UnitsExist accepts it; an
                ' unrecognized unit leaves the combo as the reload left it.
                If CommonStrings.UnitsExist(friction_units) Then
                    CMB_FrictionUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_FrictionUnits, friction_units, False, False)
                End If
        End Select
        ' The database combo stays disabled while friction is entered manually.
        CMB_FrictionDatabase.Enabled = False
    End Sub
    '==============================================================================================
    Private Sub OPT_FrictionDatabase_Database_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_FrictionDatabase_Database.CheckedChanged

        ' if CMB_FrictionDatabase is disabled, leave DB material as displayed
        ' if CMB_FrictionDatabase is enabled, then load new Roughness and Material data
        CMB_FrictionDatabase.Enabled = True
        ' The combo is enabled on either transition, but the roughness and material data are
        ' loaded only when this button becomes checked, so the load runs once per switch to the
        ' database.
        If OPT_FrictionDatabase_Database.Checked Then Call LoadFrictionDatabase()

    End Sub


    '==============================================================================================
    Private Sub OPT_ColorDefaults_Workspace_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_ColorDefaults_Workspace.CheckedChanged

        ' Workspace defaults disable every control inside FRM_PipeLineColor, so the pipe uses the
        ' workspace color.
        CommonControls.EnableControlsInContainer(CType(Me, System.Windows.Forms.Form), FRM_PipeLineColor, False, False, True)

    End Sub
    '==============================================================================================
    Private Sub OPT_ColorDefaults_Customize_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_ColorDefaults_Customize.CheckedChanged

        ' Customizing enables the same container and seeds the color swatch with the workspace
        ' pipe color as a starting point.
        CommonControls.EnableControlsInContainer(CType(Me, System.Windows.Forms.Form), FRM_PipeLineColor, True, False, True)
        LBL_PipeColor.BackColor = WorkspacePref.PipeColor

    End Sub
    '==============================================================================================
    Private Sub OPT_SizeDefaults_Workspace_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_SizeDefaults_Workspace.CheckedChanged

        ' Workspace size defaults disable the line size controls, like the color pair above.
        CommonControls.EnableControlsInContainer(CType(Me, System.Windows.Forms.Form), FRM_PipeLineSize, False, False, True)

    End Sub
    '==============================================================================================
    Private Sub OPT_SizeDefaults_Customize_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_SizeDefaults_Customize.CheckedChanged

        CommonControls.EnableControlsInContainer(CType(Me, System.Windows.Forms.Form), FRM_PipeLineSize, True, False, True)
        ' PipeLineThickness counts from 1 while SelectedIndex counts from 0; for example a
        ' workspace thickness of 1 selects the first entry.
        CMB_PipeThickness.SelectedIndex = WorkspacePref.PipeLineThickness - 1

    End Sub
    '==============================================================================================
    Private Sub OPT_UpstreamSpecialLoss_None_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_UpstreamSpecialLoss_None.CheckedChanged

        ' With no special loss the angle is unused, so it is disabled and cleared; the other two
        ' options restore it.
        Me.LBL_AngleUpstream.Enabled = False
        TXT_AngleUpstream.Enabled = False
        TXT_AngleUpstream.Text = ""

    End Sub
    '==============================================================================================
    Private Sub OPT_UpstreamSpecialLoss_UseStaticPress_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_UpstreamSpecialLoss_UseStaticPress.CheckedChanged

        With TXT_AngleUpstream

            Me.LBL_AngleUpstream.Enabled = True
            .Enabled = True

            ' An angle of 90 is filled in only when the box is empty, so any angle already entered
            ' is kept.
            If String.IsNullOrEmpty(.Text) Then .Text = "90"

            ' Focusing and selecting the whole text lets the next keystrokes replace the angle
            ' directly.
            If Me.TXT_AngleUpstream.Visible And Me.TXT_AngleUpstream.Enabled Then
                .Focus()
                .SelectionStart = 0
                .SelectionLength = .Text.Length
            End If
        End With

    End Sub
    '==============================================================================================
    Private Sub OPT_UpstreamSpecialLoss_UseMomentumMix_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_UpstreamSpecialLoss_UseMomentumMix.CheckedChanged

        ' Momentum mixing uses the angle exactly as the static pressure option does: enable it,
        ' default an empty value to 90, then focus and select it.
        With TXT_AngleUpstream

            Me.LBL_AngleUpstream.Enabled = True
            .Enabled = True

            If String.IsNullOrEmpty(.Text) Then .Text = "90"

            If Me.TXT_AngleUpstream.Visible And Me.TXT_AngleUpstream.Enabled Then
                .Focus()
                .SelectionStart = 0
                .SelectionLength = .Text.Length
            End If
        End With

    End Sub
    '==============================================================================================
    Private Sub LBL_ConnectedJct_Upstream_DoubleClick(eventSender As System.Object, eventArgs As System.EventArgs) Handles LBL_ConnectedJct_Upstream.DoubleClick
        ' The label shows "None" when no junction is connected; otherwise its text is a junction
        ' number, which JctIndexFromTag turns into an array index.
        If LBL_ConnectedJct_Upstream.Text = "None" Then Exit Sub

        ' JumpToJctIndex must be set before BTN_Jump_Click runs, because that handler reads it to
        ' pick the target junction.
        JumpToJctIndex = JctIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedJct_Upstream.Text, False))

        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())

    End Sub
    '==============================================================================================
    Private Sub LBL_ConnectedJct_Downstream_DoubleClick(eventSender As System.Object, eventArgs As System.EventArgs) Handles LBL_ConnectedJct_Downstream.DoubleClick
        ' Downstream mirror of the upstream double-click: skip "None", set JumpToJctIndex from the
        ' label number, then reuse the Jump button's handler.
        If LBL_ConnectedJct_Downstream.Text = "None" Then Exit Sub

        JumpToJctIndex = JctIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedJct_Downstream.Text, False))

        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())

    End Sub
    '======================================================================
    Private Sub mEditGrid_ItemClicked(eventSender As System.Object, eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Dim ItemName As String

        ' Items are matched by Name, and each branch acts on GRD_PipeElev; the wait cursor covers
        ' every branch and is reset at the end.
        Cursor.Current = Cursors.WaitCursor 'the entire routine is encased in a hourglass icon
        ' The menu is hidden before any work starts so that it does not remain open over any
        ' dialogs the paste or import may show.
        Me.mEditGrid.Hide()

        ItemName = eventArgs.ClickedItem.Name

        If ItemName = Me.mPaste.Name Then
            Call JUNCTION.SpecWindowPasteMultipliers(Me.GRD_PipeElev)
            ' ImportingElevationTable is true only while LoadElevGridHeader runs after a paste or
            ' import; after Clear the header is rebuilt with the flag left false.
            ImportingElevationTable = True
            Call LoadElevGridHeader()
            ImportingElevationTable = False
        ElseIf ItemName = Me.mClear.Name Then
            ' Only text in the scrollable cells is cleared, so the fixed header cells survive, and
            ' the header is then reloaded.
            Me.GRD_PipeElev.Clear(ClearWhereSettings.flexClearScrollable, ClearWhatSettings.flexClearText)
            Call LoadElevGridHeader()
        ElseIf ItemName = Me.mImport.Name Then
            Call JUNCTION.SpecWindowImportMultipliers(Me.GRD_PipeElev, 0)
            ImportingElevationTable = True
            Call LoadElevGridHeader()
            ImportingElevationTable = False
        ElseIf ItemName = Me.mCopy.Name Then
            ' Copying leaves the grid unchanged, so no header reload follows.
            Call JUNCTION.SpecWindowCopyMultipliers(Me.GRD_PipeElev, False, False)
        ElseIf ItemName = Me.mChangeMaxDataPoints.Name Then
            Call COMPDATA.ChangeMaxAllowedDataPoints(Me.GRD_PipeElev, Me)
        End If
        Cursor.Current = Cursors.Default

    End Sub
    '======================================================================
    Private Sub mEditGrid_Opening(eventSender As System.Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles mEditGrid.Opening

    End Sub

    '======================================================================
    Private Sub BTN_InfoVolBalance_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_InfoVolBalance.Click
        Call Get_Help(558)
    End Sub
    Private Sub LBL_Downstream_MouseDown(eventSender As System.Object, eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Downstream.MouseDown

        ' A right-button press shows the junction popup for the downstream junction number, and
        ' MouseUp hides it, so the popup is visible only while the button is held.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ' When the label reads "None", CInt throws and the empty Catch skips the popup, so
            ' non-numeric labels are silently ignored.
            Try
                Dim idt As Integer
                idt = CInt(Me.LBL_ConnectedJct_Downstream.Text)
                Call WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypeJct, idt, Me.LBL_ConnectedJct_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If

    End Sub

    '======================================================================
    Private Sub LBL_Downstream_MouseUp(eventSender As System.Object, eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Downstream.MouseUp
        ' Only a right-button release hides the popup, matching the right-button press that showed
        ' it.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    '======================================================================
    Private Sub LBL_Upstream_MouseDown(eventSender As System.Object, eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Upstream.MouseDown
        ' Same popup as the downstream label, using the upstream junction number; non-numeric text
        ' is swallowed by the empty Catch.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim idt As Integer
                idt = CInt(Me.LBL_ConnectedJct_Upstream.Text)
                Call WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypeJct, idt, Me.LBL_ConnectedJct_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If

    End Sub

    '======================================================================
    Private Sub LBL_Upstream_MouseUp(eventSender As System.Object, eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Upstream.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    ''' <summary>
    ''' The junction number label itself gives the same right-button popup as the LBL_Downstream
    ''' caption.
    ''' </summary>
    Private Sub LBL_ConnectedJct_Downstream_MouseDown(eventSender As System.Object, eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedJct_Downstream.MouseDown

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim idt As Integer
                idt = CInt(Me.LBL_ConnectedJct_Downstream.Text)
                Call WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypeJct, idt, Me.LBL_ConnectedJct_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If

    End Sub

    '======================================================================
    Private Sub LBL_ConnectedJct_Downstream_MouseUp(eventSender As System.Object, eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedJct_Downstream.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    ''' <summary>
    ''' The upstream number label gives the same right-button popup, with conversion failures
    ''' ignored.
    ''' </summary>
    Private Sub LBL_ConnectedJct_Upstream_MouseDown(eventSender As System.Object, eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedJct_Upstream.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim idt As Integer
                idt = CInt(Me.LBL_ConnectedJct_Upstream.Text)
                Call WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypeJct, idt, Me.LBL_ConnectedJct_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    '======================================================================
    Private Sub LBL_ConnectedJct_Upstream_MouseUp(eventSender As System.Object, eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedJct_Upstream.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    '======================================================================
    Private Sub OPT_RefPressure_Head_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_RefPressure_Head.CheckedChanged
        ' The first argument picks which unit set CMB_RefPressureUnits is loaded with: 0 here for
        ' head, 1 in the pressure handler.
        Call JUNCTION.LoadInitialPressureUnits(0, CMB_RefPressureUnits, False)
    End Sub

    '======================================================================
    Private Sub OPT_RefPressure_Pressure_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles OPT_RefPressure_Pressure.CheckedChanged
        Call JUNCTION.LoadInitialPressureUnits(1, CMB_RefPressureUnits, False)
    End Sub

    '======================================================================
    Private Sub TXT_WallThickness_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles TXT_WallThickness.Leave

    End Sub

    '======================================================================
    Private Sub TXT_ModulusElasticity_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles TXT_ModulusElasticity.Leave

    End Sub

    '======================================================================
    Private Sub TXT_PoissonRatio_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles TXT_PoissonRatio.Leave

    End Sub

    '======================================================================
    Private Sub TXT_RockSoilModRigidity_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles TXT_RockSoilModRigidity.Leave

    End Sub

    '======================================================================
    Private Sub CMB_RockSoilModRigidityUnits_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CMB_RockSoilModRigidityUnits.SelectedIndexChanged

    End Sub
    '======================================================================
    Private Sub LST_DesignAlerts_ItemCheck(eventSender As System.Object, eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        Dim DAIndex As Integer
        Dim setid As Integer
        Dim idt As Boolean

        ' A negative index means no real item is involved, so nothing is updated.
        If eventArgs.Index < 0 Then Exit Sub 'bad index

        ' Each list item's Value is a design alert set ID, not a position; the manager turns it
        ' into the index that the pipe's usage list needs.
        setid = CType(Me.LST_DesignAlerts.Items(eventArgs.Index), AFTListItem).Value
        ' ItemCheck fires before the list changes its state, so NewValue is read instead of the
        ' list; CBool maps Unchecked to False and Checked or Indeterminate to True.
        idt = CBool(eventArgs.NewValue)
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(setid) 'now search the index frothe setid
        ' Any index of 0 or less means the set ID was not found, and the pipe is left unchanged.
        If DAIndex > 0 Then 'should always be the case
            Call PipeObj(CurrentPipeIndex).UpdateDesignAlertUsage(DAIndex, idt)
        End If


        ' This runs while the list still shows the old check state for the clicked item, because
        ' ItemCheck precedes the change.
        Call Me.CheckDesignAlertsOnTab()
    End Sub

    '======================================================================
    Private Sub LST_DesignAlerts_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        Call Me.CheckDesignAlertsOnTab()
    End Sub

    '======================================================================
    Private Sub BTN_DAAll_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_DAAll.Click
        ' ListSelect is passed -1 here, 0 from the None button and 1 from the Invert button; each
        ' button then refreshes the tab.
        Call ListSelect(-1, LST_DesignAlerts, True)

        Call Me.CheckDesignAlertsOnTab()
    End Sub

    '======================================================================
    Private Sub BTN_DANone_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_DANone.Click
        Call ListSelect(0, LST_DesignAlerts, True)

        Call Me.CheckDesignAlertsOnTab()
    End Sub

    '======================================================================
    Private Sub BTN_DAInvert_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_DAInvert.Click
        Call ListSelect(1, LST_DesignAlerts, True)

        Call Me.CheckDesignAlertsOnTab()
    End Sub

    '======================================================================
    Private Sub BTN_DAManager_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_DAManager.Click
        Dim i As Integer
        Dim ListIndex As Integer

        ' HideObjectList must be set before ShowDialog; the form is disposed afterwards because a
        ' dialog shown modally is not disposed when it closes.
        Dim DAMgr As New DesignAlertMgrFrm
        With DAMgr
            .HideObjectList = True
            .ShowDialog(Me)
        End With
        DAMgr.Dispose()
        ' The manager may have added or removed alerts, so the list is rebuilt, which clears its
        ' checks; the pipe's own set IDs are then used to check them again.
        Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 2, False) 'repopulate

        ' Pipe indices start at 1, so 0 means no current pipe and nothing is rechecked.
        If CurrentPipeIndex > 0 Then 'reselect if applicable
            ' A set ID that is no longer in the list (for example one deleted in the manager)
            ' gives a negative ListIndex and is skipped; each SetItemChecked can also raise
            ' ItemCheck, which writes the same usage back to the pipe.
            For i = 1 To PipeObj(CurrentPipeIndex).NumDesignAlerts
                ListIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, PipeObj(CurrentPipeIndex).DesignAlertSetID(i))
                If ListIndex >= 0 Then
                    LST_DesignAlerts.SetItemChecked(ListIndex, True)
                End If
            Next i
        End If

        Me.CheckDesignAlertsOnTab()
    End Sub

    '======================================================================
    Private Sub GRD_Equivalent_Lengths_AfterEdit(eventSender As System.Object, eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Equivalent_Lengths.AfterEdit

        Dim newValue As String
        Dim newLength As String

        ' Restraint codes are kept as positive whole numbers; for example "3.7" becomes 3 through
        ' CSng and Int, while "-2", "0" or "abc" end up as 0 and the cell is blanked.
        If eventArgs.Col = 1 Then ' restraint code
            newValue = CStr(Me.GRD_Equivalent_Lengths.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))
            Dim intValue As Integer = 0
            If IsNumeric(newValue) Then intValue = Int(CSng(newValue))
            If intValue <= 0 Then
                newLength = ""
            Else
                newLength = CStr(intValue)
            End If
            Me.GRD_Equivalent_Lengths.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col) = newLength
        End If

        ' After any edit, in any column, the form's equivalent lengths are copied back to the
        ' pipe.
        Call Me.Update_Pipe_EquivLengths_In_Form()

    End Sub


End Class
