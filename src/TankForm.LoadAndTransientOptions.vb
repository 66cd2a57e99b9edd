' Event handlers for the tank junction form's transient, pipe-depth, design-alert and grid
' controls. The four start-transient option buttons share PreviousType (0 time, 1 single, 2 dual
' cyclic, 3 dual sequential) so each switch rebuilds only the event frames not already set up and
' then resyncs tab visibility and captions. On load, pipe depths from FormJctObj decide the
' common-depth checkbox, and two build strings are captured. Afterwards TXT_PipeDepth,
' CHK_SamePipeElev and column 6 of GRD_PipeData are kept in step, design-alert check changes are
' pushed into JctObj(CurrentJctIndex), and the grids share one right-click menu, a Ctrl+V paste
' path and fixed-step wheel scrolling.
Option Compare Text
Option Strict Off
Option Explicit On
Imports AFTLibraryCall
Imports System.Text
Imports C1.Win.C1FlexGrid.Classic
Imports System.Windows.Forms.DialogResult

Partial Friend Class TankForm
	Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iCommonJunctionTransientform

    ''' <summary>
    ''' Works late-bound on any control passed as Object and quits if it has no Location. Each
    ''' optional setting has its own Try so a control lacking one property still gets the others.
    ''' Defaults mean "leave unchanged": Width or Height of 0, Visible of 1, and the "No Text"
    ''' sentinel. Under Option Compare Text that sentinel also matches "no text". Visible is applied
    ''' only below 1, so 0 converts to False and hides the control, while -1 converts to True.
    ''' </summary>
    Private Sub SetControlAppearanceProperties(ByRef ControlObject As Object, ByVal X As Integer, ByVal Y As Integer, Optional ByVal Width As Integer = 0, Optional ByVal Height As Integer = 0, Optional ByVal Visible As Integer = 1, Optional ByVal Text As String = "No Text")

        If IsNothing(ControlObject.Location) Then Exit Sub

        ControlObject.Location = New Drawing.Point(X, Y)
        Try
            If Visible < 1 Then ControlObject.Visible = Visible
        Catch ex As Exception
        End Try
        Try
            If Width > 0 Then ControlObject.Width = Width
            If Height > 0 Then ControlObject.Height = Height
        Catch ex As Exception
        End Try
        Try
            If Not Text = "No Text" Then ControlObject.Text = Text
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' A radio-button CheckedChanged fires for the button losing its check as well as the one
    ''' gaining it, so one switch rebuilds the headers from both handlers.
    ''' </summary>
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        Call LoadTransientGridHeaders()
	End Sub

	Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        Call LoadTransientGridHeaders()
	End Sub

	''' <summary>
	''' PreviousType 2 means dual cyclic is already set up, so nothing is rebuilt. From time (0)
	''' both event frames are cleared and their combos filled; from single (1) only the second is;
	''' from dual sequential (3) only tab visibility and captions change.
	''' </summary>
	Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
		If PreviousType <> 2 Then
			' Only the time type leaves the first event frame unprepared, because it hides the
			' whole event tab without loading it.
			If PreviousType = 0 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
			' Covers both time and single, neither of which prepares the second event frame.
			If PreviousType <= 1 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
			TAB_Event_FirstEvent.TabVisible = True
			TAB_Event_SecondEvent.TabVisible = True
			TAB_TransientData_SecondTransient.TabVisible = True
			TAB_Event_FirstEvent.Text = "First Event"
			TAB_Event_SecondEvent.Text = "Second Event"
			TAB_TransientData_FirstTransient.Text = "First Transient"
			TAB_TransientData_SecondTransient.Text = "Second Transient"
			TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
			TAB_Event.SelectedTab = TAB_Event_FirstEvent
		End If
		PreviousType = 2
		' Redraws the highlighting for the newly shown or hidden controls.
		If HighlightOn Then Call ToggleHighlightTwice()
	End Sub

	''' <summary>
	''' Same as the dual cyclic handler but records 3. Switching directly between the two dual types
	''' therefore keeps both prepared frames and only re-applies tabs and captions.
	''' </summary>
	Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
		If PreviousType <> 3 Then
			If PreviousType = 0 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
			If PreviousType <= 1 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
			TAB_Event_FirstEvent.TabVisible = True
			TAB_Event.SelectedTab = TAB_Event_FirstEvent
			TAB_Event_SecondEvent.TabVisible = True
			TAB_TransientData_SecondTransient.TabVisible = True
			TAB_TransientData_FirstTransient.Text = "First Transient"
			TAB_TransientData_SecondTransient.Text = "Second Transient"
			TAB_Event_FirstEvent.Text = "First Event"
			TAB_Event_SecondEvent.Text = "Second Event"
			TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
		End If
		PreviousType = 3
		If HighlightOn Then Call ToggleHighlightTwice()
	End Sub

	''' <summary>
	''' Rebuilds the first event frame only when coming from time. Coming from a dual type, the
	''' second frame keeps its contents and is just hidden, with captions switched to the singular
	''' "Event" and "Transient".
	''' </summary>
	Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
		If PreviousType <> 1 Then
			If PreviousType = 0 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
			TAB_Event_FirstEvent.TabVisible = True
			TAB_Event.SelectedTab = TAB_Event_FirstEvent
			TAB_Event_SecondEvent.TabVisible = False
			TAB_TransientData_SecondTransient.TabVisible = False
			TAB_TransientData_FirstTransient.Text = "Transient"
			TAB_Event_FirstEvent.Text = "Event"
            TAB_Event.Visible = True
        End If
		PreviousType = 1
		If HighlightOn Then Call ToggleHighlightTwice()
	End Sub

	''' <summary>
	''' Hides the event tab without clearing its frames. Resetting PreviousType to 0 makes the next
	''' event-based selection reload the first frame, plus the second for a dual type.
	''' </summary>
	Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
		TAB_Event.Visible = False
		TAB_TransientData_SecondTransient.TabVisible = False
		TAB_TransientData_FirstTransient.Text = "Transient"
		PreviousType = 0
		If HighlightOn Then Call ToggleHighlightTwice()
	End Sub

	Private Sub TankForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call SetFonts(Me)

        ' Check for multiple pipes with different depth/elevation values
        If JctObj(CurrentJctIndex).NumberOfPipes > 1 Then
            Dim j As Integer
            Dim k As Integer
            Dim mUniquePipeDepth = False
            ' Compares every pair of pipes and stops at the first mismatch. The inner Exit For
            ' leaves only the j loop, so the flag check after it is what leaves the k loop. Depths
            ' 3, 3, 4 find a mismatch at k=1, j=3 and clear the checkbox. With zero or one pipe
            ' the checkbox keeps its designer state.
            For k = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                For j = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                    If (FormJctObj.JTank.PipeDepthElev(k) <> FormJctObj.JTank.PipeDepthElev(j)) Then
                        mUniquePipeDepth = True
                        Exit For
                    End If
                Next j
                If mUniquePipeDepth Then Exit For
            Next k
            If mUniquePipeDepth Then
                CHK_SamePipeElev.Checked = False
            Else
                CHK_SamePipeElev.Checked = True
                ' All depths match here, so pipe 1's value stands for all of them in the
                ' common-depth box.
                TXT_PipeDepth.Text = FormJctObj.JTank.PipeDepthElev(1)
            End If
        End If

        ' The two snapshots differ only in BuildData's second argument, giving a full build string
        ' and an output-dependent one as the data stood on entry.
        SuppressClearOutput = True
        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)

    End Sub

    ''' <summary>
    ''' Reads the pipe grid's column 6 for rows 1 to NumberOfPipes, not JTank, so it reflects values
    ''' edited on the form. It returns True at the first unequal pair.
    ''' </summary>
    Private Function DissimilarPipeDepthValues() As Boolean

        DissimilarPipeDepthValues = False

        ' With zero or one pipe there is nothing to disagree, so the result stays False.
        If JctObj(CurrentJctIndex).NumberOfPipes <= 1 Then Exit Function

        For j = 1 To JctObj(CurrentJctIndex).NumberOfPipes
            For k = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                If GRD_PipeData.Item(j, 6) <> GRD_PipeData.Item(k, 6) Then
                    DissimilarPipeDepthValues = True
                    Exit For
                End If
            Next
            If DissimilarPipeDepthValues Then Exit For
        Next

    End Function

	''' <summary>
	''' Set once the form is first displayed, after Load has finished.
	''' </summary>
	Private Sub TankForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		isShown = True
	End Sub

    ''' <summary>
    ''' A right-click opens the shared edit menu at the click point with the add-time item visible.
    ''' Cancelling stops the grid from treating the click as a selection.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mAddTime.Visible = True
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Gives the in-cell editor the same menu, so a right-click during editing shows it instead of
    ''' the editor's default one.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub
    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mAddTime.Visible = True
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' The tank volume grid reuses the same menu, so the add-time item must be hidden here, and the
    ''' transient grids turn it back on.
    ''' </summary>
    Private Sub GRD_TankVolume_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TankVolume.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mAddTime.Visible = False
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    Private Sub GRD_TankVolume_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TankVolume.SetupEditor
        GRD_TankVolume.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' Keeps the transient data tab paired with the selected event tab, falling back to the first
    ''' transient.
    ''' </summary>
    Private Sub TAB_Event_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event.Click
		If TAB_Event_FirstEvent.IsSelected = True Then
			TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected = True Then
            TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
        Else
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If
    End Sub
    ''' <summary>
    ''' The mirror of the event tab handler, pairing each transient tab with its event tab.
    ''' </summary>
    Private Sub TAB_TransientData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click
		If TAB_TransientData_FirstTransient.IsSelected = True Then
			TAB_Event.SelectedTab = TAB_Event_FirstEvent
        ElseIf TAB_TransientData_SecondTransient.IsSelected = True Then
            TAB_Event.SelectedTab = TAB_Event_SecondEvent
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    Private Sub TXT_PipeDepth_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PipeDepth.Validated
        ' Non-numeric text is not copied to the grid, but the pipe depth check still runs below.
        If IsNumeric(TXT_PipeDepth.Text) Then
            ' A single pipe always takes the typed value. Several pipes take it only when the
            ' common-depth box is checked, because otherwise the box shows "See Table".
            If JctObj(CurrentJctIndex).NumberOfPipes = 1 Then
                GRD_PipeData.Item(1, 6) = TXT_PipeDepth.Text
            ElseIf JctObj(CurrentJctIndex).NumberOfPipes > 1 And CHK_SamePipeElev.Checked Then
                For j = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                    GRD_PipeData.Item(j, 6) = TXT_PipeDepth.Text
                Next
            End If
        End If
        Call CheckForPipeDepths()
    End Sub

	''' <summary>
	''' ItemCheck fires before the item's state changes, so the new state must come from e.NewValue
	''' rather than the list.
	''' </summary>
	Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck

		If e.Index < 0 Then
            ' nothing selected
		Else
			Dim DANum As Integer = DirectCast(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
			Dim JCTDAIndex As Integer
            ' Both Checked and Indeterminate count as in use.
            Dim Checked As Boolean = Not (e.NewValue = CheckState.Unchecked)
            JCTDAIndex = DesignAlertMgr.GetDAIndexFromSetID(DANum)
            ' The design alert usage is updated only for a set ID that maps to a positive index.
            If JCTDAIndex > 0 Then JctObj(CurrentJctIndex).UpdateDesignAlertUsage(JCTDAIndex, Checked)
            Call CheckDesignAlertsOnTab()
        End If

    End Sub

	Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
		Call CheckDesignAlertsOnTab()
	End Sub

	Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
		' ListSelect is given -1 for All, 0 for None and 1 for Invert. The tab's alert indicator
		' is then refreshed.
		Call ListSelect(-1, LST_DesignAlerts, True)
		Call CheckDesignAlertsOnTab()
	End Sub

	Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
		Call ListSelect(0, LST_DesignAlerts, True)
		Call CheckDesignAlertsOnTab()
	End Sub

	Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
		Call ListSelect(1, LST_DesignAlerts, True)
		Call CheckDesignAlertsOnTab()
	End Sub

	Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
		Dim i As Integer
		Dim jctIndex As Integer

		Dim DesignAlertMgrObj As New DesignAlertMgrFrm
		DesignAlertMgrObj.HideObjectList = True
		' The manager is modal, so the list is refilled only after it closes, and that clears all
		' checks.
		DesignAlertMgrObj.ShowDialog(Me)
		DesignAlertMgrObj.Dispose()
		DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 26, True)
		' Re-checks the junction's own design alerts in the refilled list, skipping any set ID no
		' longer found (index -1).
		If CurrentJctIndex > 0 Then
			For i = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
				jctIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(i))
                If jctIndex >= 0 Then
                    LST_DesignAlerts.SetItemChecked(jctIndex, True)
                End If
            Next i
		End If
		Call CheckDesignAlertsOnTab()
	End Sub

	''' <summary>
	''' Also serves BTN_MakePipesSame, read late-bound through sender.name, which forces the box on.
	''' Setting Checked when it was clear raises this handler again inside itself, so the nested
	''' call does the work. The outer pass then finds the depths already equal and does not prompt
	''' again.
	''' </summary>
	Private Sub CHK_SamePipeElev_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_SamePipeElev.CheckedChanged
        Dim answer As DialogResult
        Dim DepthString As String
        Dim DepthMessage As StringBuilder = New StringBuilder

        If CurrentJctIndex = 0 Then Exit Sub

        Try
            If sender.name = BTN_MakePipesSame.Name Then CHK_SamePipeElev.Checked = True

            ' The warning is shown only when turning the option on would overwrite differing
            ' per-pipe values.
            If CHK_SamePipeElev.Checked And DissimilarPipeDepthValues() Then

                If OPT_DepthType_Elevation.Checked Then
                    DepthString = "elevation"
                Else
                    DepthString = "depth"
                End If

                DepthMessage.Append("Setting all pipe ").Append(DepthString).Append("s to a common value will cause previously entered pipe ").Append(DepthString).AppendLine(" information to be lost:").AppendLine()

                For j = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                    ' If pipe 1 has no value, no per-pipe lines are listed.
                    If GRD_PipeData.Item(1, 6) = "" Then Exit For
                    DepthMessage.Append(Convert.ToChar(9)).Append("Pipe ").Append(j).Append(" ").Append(DepthString).Append(" = ").Append(GRD_PipeData.Item(j, 6)).Append(" ").AppendLine(CMB_PipeDepthUnits.Text)
                Next

                DepthMessage.AppendLine()
                DepthMessage.Append("All pipe ").Append(DepthString).Append("s will be set to: ").Append(GRD_PipeData.Item(1, 6)).Append(" ").AppendLine(CMB_PipeDepthUnits.Text)
                DepthMessage.AppendLine("Would you like to continue?")

                ' No is the default button. Answering No clears the box, and the nested event that
                ' follows takes the "See Table" branch.
                answer = ShowMessage(DepthMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
                If answer = DialogResult.No Then
                    CHK_SamePipeElev.Checked = False
                    Exit Sub
                End If
            End If

            ' Pipe 1's value wins. Depths 2, 5 and 7 all become 2 once the user confirms.
            If CHK_SamePipeElev.Checked Then

                TXT_PipeDepth.ReadOnly = False
                TXT_PipeDepth.Text = GRD_PipeData.Item(1, 6)

                For j = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                    GRD_PipeData.Item(j, 6) = GRD_PipeData.Item(1, 6)
                Next j

            Else

                ' With different depths per pipe, the box becomes a read-only placeholder and the
                ' grid is where values are edited.
                TXT_PipeDepth.ReadOnly = True
                TXT_PipeDepth.Text = "See Table"

            End If

            ' Redraws highlighting and re-lays out the form for the changed read-only state of the
            ' depth box.
            Call ToggleHighlightTwice()
            Call UpdateReservoirFormLayout()

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try

    End Sub

    ''' <summary>
    ''' Shows column 1 of the selected row as liquid height and column 2 as accumulated volume.
    ''' </summary>
    Private Sub GRD_TankVolume_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_TankVolume.SelChange
        Dim litters As String
        Dim accumVol As String
        litters = GRD_TankVolume.TextMatrix(GRD_TankVolume.Row, 1)
        accumVol = GRD_TankVolume.TextMatrix(GRD_TankVolume.Row, 2)
        LBL_TankVolume.Text = "Accumulated Volume:" + vbCrLf + accumVol
        LBL_TankLevel.Text = "Liquid Height:" + vbCrLf + litters
    End Sub

    Private Sub BTN_DepthDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DepthDefault.Click
        If OPT_TableTab_DepthType_Elevation.Checked Then
            ' Elevation is stored as -1, the numeric value of True, and depth as 0, before the
            ' default is written out.
            ParameterData.TankDefaultUseElevation = -1
        Else
            ParameterData.TankDefaultUseElevation = 0
        End If
        Call Write_INI_TankDefaultUseElevation()
    End Sub

    Private Sub OPT_HeatType_Temperature_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_HeatType_Temperature.CheckedChanged
    End Sub

    Private Sub OPT_HeatType_Enthalpy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_HeatType_Enthalpy.CheckedChanged
    End Sub

    ''' <summary>
    ''' Only Ctrl alone with V triggers this, not Ctrl+Shift+V. Focus moves off the in-cell editor
    ''' to the edit button before the paste routine fills the grid.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_FirstTransient.KeyDownEdit
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditTransGrid_FirstTransient.Focus()
            SpecWindowPasteMultipliers(GRD_TransientData_FirstTransient)
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_SecondTransient.KeyDownEdit
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditTransGrid_SecondTransient.Focus()
            SpecWindowPasteMultipliers(GRD_TransientData_SecondTransient)
        End If
    End Sub

    ''' <summary>
    ''' Scrolls a fixed 5 rows per wheel event, whatever the delta size. Scrolling up is allowed
    ''' only when TopRow is 1 or more, and scrolling down only while the last row is not yet
    ''' visible.
    ''' </summary>
    Private Sub GRD_PipeData_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseWheel
        With GRD_PipeData
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same rule as the pipe grid but 3 rows per step.
    ''' </summary>
    Private Sub GRD_TankVolume_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TankVolume.MouseWheel
        With GRD_TankVolume
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same 5-row wheel scrolling as the pipe grid, for the first transient grid.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientData_FirstTransient.MouseWheel
        With GRD_TransientData_FirstTransient
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same 5-row wheel scrolling as the pipe grid, for the second transient grid.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientData_SecondTransient.MouseWheel
        With GRD_TransientData_SecondTransient
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub
End Class
