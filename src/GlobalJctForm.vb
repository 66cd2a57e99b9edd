' Drives a step-by-step global edit of junctions. ShowForm fills the type combo with a "Common"
' entry plus each junction type used in the model, loads the junction checklist, preselects a
' starting type from the current selection, and then shows the form modally.
' BTN_OpenSpecWindow_Click builds a scratch junction at index 0 of the chosen type and lets the
' user edit it in a dialog. SetupEditGrid then lists that junction's parameters in
' GRD_SpecificJctChanges. BTN_ApplyChanges_Click needs checked junctions and checked parameters,
' takes one junction backup per session, and calls ChangeJctData. OK keeps the changes and Cancel
' can restore the backup; both destroy the scratch junction.
Option Compare Text
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class GlobalJctForm
	Inherits System.Windows.Forms.Form

	Friend WithEvents BTN_Directions As System.Windows.Forms.Button
	Friend WithEvents PNL_DirectionsFlyoutSpace As System.Windows.Forms.Panel
	Friend WithEvents FLY_Directions As DevExpress.Utils.FlyoutPanel
	Friend WithEvents FlyoutPanelControl1 As DevExpress.Utils.FlyoutPanelControl
	Friend WithEvents LBL_Directions5_Body As System.Windows.Forms.Label
	Friend WithEvents LBL_Directions4_Body As System.Windows.Forms.Label
	Friend WithEvents LBL_Directions3_Body As System.Windows.Forms.Label
	Friend WithEvents LBL_Directions2_Body As System.Windows.Forms.Label
	Friend WithEvents LBL_Directions1_Body As System.Windows.Forms.Label
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents LBL_Directions5 As System.Windows.Forms.Label
	Friend WithEvents LBL_Directions4 As System.Windows.Forms.Label
	Friend WithEvents LBL_Directions3b As System.Windows.Forms.Label
	Friend WithEvents LBL_Directions3a As System.Windows.Forms.Label
	Friend WithEvents LBL_Directions2 As System.Windows.Forms.Label
	Friend WithEvents LBL_Directions1 As System.Windows.Forms.Label
	Friend WithEvents PIC_1 As System.Windows.Forms.PictureBox
	Friend WithEvents PIC_2 As System.Windows.Forms.PictureBox
	Friend WithEvents PIC_3a As System.Windows.Forms.PictureBox
	Friend WithEvents PIC_3b As System.Windows.Forms.PictureBox
	Friend WithEvents PIC_4 As System.Windows.Forms.PictureBox
	Friend WithEvents PIC_5 As System.Windows.Forms.PictureBox
	Friend WithEvents TIM_DirectionsFlash As System.Windows.Forms.Timer
	''' <summary>
	''' Lists existing junctions; when OPT_JunctionTypes_Existing is on, SetupEditGrid seeds the
	''' scratch junction from the junction chosen here.
	''' </summary>
	Public WithEvents CMB_ExistingJunctions As AFTComboBox
	Public WithEvents OPT_JunctionTypes_Existing As System.Windows.Forms.RadioButton
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Panel7 As System.Windows.Forms.Panel
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents LBL_GridHidden_Existing As System.Windows.Forms.Label
	Public WithEvents LBL_ExistingInfo As System.Windows.Forms.Label
	Friend WithEvents PNL_ChangesAppliedFlyoutSpace As System.Windows.Forms.Panel
	''' <summary>
	''' Popup shown by BTN_ApplyChanges_Click after each successful apply.
	''' </summary>
	Friend WithEvents FLY_ChangesApplied As DevExpress.Utils.FlyoutPanel
	Friend WithEvents FlyoutPanelControl2 As DevExpress.Utils.FlyoutPanelControl
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents LBL_ChangesApplied As System.Windows.Forms.Label

	''' <summary>
	''' Every close disposes the form's controls. Any exception from the disposal is caught and
	''' ignored, so a cleanup failure cannot stop the form from closing.
	''' </summary>
	Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Try
			Call DisposeControls(Me)
		Catch ex As Exception

		End Try
	End Sub

    ''' <summary>
    ''' Index -1 derives the starting type from the junctions already selected, 0 starts in Common
    ''' mode, and any other value is taken as a junction type to preselect. The call returns only
    ''' after the modal dialog closes.
    ''' </summary>
    Friend Sub ShowForm(ByRef Index As Integer)

        ' In EXE mode a failing statement is skipped and the following steps still run.
        If EXE_Mode Then On Error Resume Next

        Dim J As Integer
        Dim JctTypeForSpecWin As Integer


        MakeNumberImageLists()


        '------------------------------------
        'Fill CMB_JunctionTypes with data.
        'Grab all the ones that are used in this model
        '------------------------------------
        CMB_JunctionTypes.Sorted = False
        ' A SortedList keyed on the type text gives alphabetical entries while the combo's own
        ' sorting stays off. Add raises an error if two types share the same text.
        Dim JctTypeList As New SortedList(Of String, Integer)

        ' Types 1 to 29 are scanned. A type is offered only if it is valid for the application and
        ' the model has at least one junction of that type.
        For J = 1 To 29
            If IsJctTypeValidForApp(J) Then
                If NumberOfComponentTypes(J) > 0 Then
                    JctTypeList.Add(JunctionTypeText(J), J)
                End If
            End If
        Next

        With CMB_JunctionTypes
            .BindStart()
            ' "Common" always comes first with value 0. Throughout this form a selected value of 0
            ' means common-parameter editing across types rather than one specific type.
            .AFTListAdd("Common", 0)
            For Each KV As KeyValuePair(Of String, Integer) In JctTypeList
                .AFTListAdd(KV.Key, KV.Value)
            Next
            .BindEnd()
        End With

        '------------------------------------
        'Load all existing junctions
        '------------------------------------
        Call LoadExistingJunctions()


        '------------------------------------
        'Load junction names
        '------------------------------------
        Call LoadJctsIntoList(LST_Junctions, 0, True, 0, False, False, True, True)


        '------------------------------------
        'Adjust buttons based on reentry state
        '------------------------------------
        OPT_DisplayJcts_All.Checked = True

        ' With Index -1, the outcome depends on the number of selected junctions: none gives
        ' Common, one starts from that junction's own data, and several give their shared type or
        ' Common if the types are mixed.
        Select Case Index
            Case -1
                'No Index given - startup default
                If SelectedObjs.NumSelectedJcts = 0 Then
                    OPT_JunctionTypes_Specific.Checked = True
                    CMB_JunctionTypes.AFTListSetSelectedItem(0, True)
                    Call Directions_SetupForNextStep(2)


                ElseIf SelectedObjs.NumSelectedJcts = 1 Then

                    'If the user selected one junction before entering this dialogue, start from that junction
                    Dim CurrentJctIndex As Integer = SelectedObjs.GetSelectedJct(1)
                    ' The combo is given the single selected junction's type so the edit stays
                    ' within that type.
                    JctTypeForSpecWin = JctObj(CurrentJctIndex).JctType

                    'Set the specific junction type
                    Call Directions_SetupForNextStep(3)
                    CMB_JunctionTypes.SelectedIndex = CMB_JunctionTypes.AFTListGetIndex(JctTypeForSpecWin)

                    ' Selecting the Existing option and that junction makes SetupEditGrid copy its
                    ' current values into the scratch junction.
                    OPT_JunctionTypes_Existing.Checked = True
                    CMB_ExistingJunctions.AFTListSetSelectedItem(CurrentJctIndex, True)

                Else
                    'More than one junction selected.
                    JctTypeForSpecWin = 0

                    ' The first selected junction sets the type, and any later mismatch sets -1
                    ' and stops the loop. For example, types 5, 5, 7 give 5 and then -1, while 5,
                    ' 5, 5 leave 5.
                    For J = 1 To SelectedObjs.NumSelectedJcts()
                        If JctTypeForSpecWin = 0 Then
                            JctTypeForSpecWin = JctObj(SelectedObjs.GetSelectedJct(J)).JctType
                        ElseIf JctTypeForSpecWin <> JctObj(SelectedObjs.GetSelectedJct(J)).JctType Then
                            JctTypeForSpecWin = -1
                            Exit For
                        End If
                    Next J

                    Call Directions_SetupForNextStep(2)

                End If

                ' Runs for zero or several selected junctions. JctTypeForSpecWin is 0 when none
                ' are selected (the Dim default) and -1 for mixed types; both fall back to Common.
                If Not SelectedObjs.NumSelectedJcts = 1 Then
                    'This block gets run for two situations:
                    '   (A) For the multiple-junctions selected case
                    '   (B) for the no junctions selected case
                    If JctTypeForSpecWin <= 0 Then
                        OPT_JunctionTypes_Specific.Checked = True
                        CMB_JunctionTypes.AFTListSetSelectedItem(0, True)
                    Else
                        OPT_JunctionTypes_Specific.Checked = True

                        CMB_JunctionTypes.SelectedIndex = CMB_JunctionTypes.AFTListGetIndex(JctTypeForSpecWin)

                        ' If the shared type has no entry in the combo, the negative index is
                        ' replaced by 0, which is Common.
                        If CMB_JunctionTypes.SelectedIndex < 0 Then CMB_JunctionTypes.SelectedIndex = 0
                    End If

                End If

            Case 0
                'Starting up for no junctions selected
                OPT_JunctionTypes_Specific.Checked = True
                CMB_JunctionTypes.AFTListSetSelectedItem(0, True)
                Call Directions_SetupForNextStep(2)

            Case Else
                OPT_JunctionTypes_Specific.Checked = True
                ' Here Index is used as a type value to select in the combo, not as a position.
                CMB_JunctionTypes.AFTListSetSelectedItem(Index, True)
                Call Directions_SetupForNextStep(2)

        End Select


        ' The edit grid starts by showing all parameters.
        OPT_ShowGEParams_All.Checked = True

        ' Modal; the Apply, OK and Cancel handlers do the work while the dialog is open.
        Me.ShowDialog()

    End Sub

    Private Sub BTN_ApplyChanges_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ApplyChanges.Click
        If EXE_Mode Then On Error Resume Next

        Dim ErrMsg As String
        Dim Row As Integer
        Dim NothingSelected As Boolean

        ' NothingSelected ends True only when the loop finds a row whose column 1 is checked. If
        ' it is still False after the scan, no parameter was chosen.
        NothingSelected = False

        '---------------------------------------------------------------------------------------
        'No Junctions were selected on the junctions selection screen
        '---------------------------------------------------------------------------------------
        If LST_Junctions.CheckedItems.Count = 0 Then
            ErrMsg = "No junctions are selected. First select at least one junction before making changes."


            '---------------------------------------------------------------------------------------
            'One or more junctions were selected, but no parameters were selected on the edit form
            '---------------------------------------------------------------------------------------
        Else
            With GRD_SpecificJctChanges

                If Not NothingSelected Then

                    For Row = 0 To .Rows - 1
                        ' Column 1 of the edit grid holds the per-parameter check box that chooses
                        ' what gets applied.
                        If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                            NothingSelected = True
                            Exit For
                        End If
                    Next Row

                    If Not NothingSelected Then
                        ErrMsg = "No parameters are selected. First select at least one parameter before making changes."
                    End If

                End If

            End With
        End If


        '---------------------------------------------------------------------------------------
        'Show error message or apply changes
        '---------------------------------------------------------------------------------------
        If Not String.IsNullOrEmpty(ErrMsg) Then
            ErrMsg += " No changes were made."
            Call ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        'if no changes have been made then back up the current condition
        Dim Cancel As Boolean
        Cancel = False
        ' If UserCancelCheck returns True, the apply stops before any backup or data change.
        If UserCancelCheck(Cancel) Then Return


        ' Only the first apply in a session takes a backup. Cancel therefore returns to the state
        ' before the first apply, even after several applies.
        If Not ChangesMade Then
            ChangesMade = True
            ObjectBackup.SaveObjects(backupEnum.backupJunctions)
        End If

        Cursor.Current = Cursors.WaitCursor
        '---------------------------------------------------------------------------------------
        'Make the changes here
        '---------------------------------------------------------------------------------------
        Call ChangeJctData()
        FORMWorkspace.DiagramWS.Invalidate()
        ChangesMade = True
        Cursor.Current = Cursors.Default

        FLY_ChangesApplied.ShowPopup()
        ' Moves the directions to step 5. OK becomes available only after at least one apply has
        ' reached this point.
        Call Directions_SetupForNextStep(5)

        BTN_OK.Enabled = True

    End Sub

    ''' <summary>
    ''' Without earlier applies, Cancel closes directly. After applies, the user must confirm, and
    ''' confirming restores the junction backup.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        If ChangesMade Then
            '---------------------------------------------------------------------------------------
            'See if the user really wants to cancel and close this screen
            '---------------------------------------------------------------------------------------
            Dim Msg As String
            Msg = "Are you sure you want to cancel all global changes to junctions?"

            Dim Ans As System.Windows.Forms.DialogResult
            Ans = ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            '---------------------------------------------------------------------------------------
            'Not sure - Go back to the form
            '---------------------------------------------------------------------------------------
            If Ans = Windows.Forms.DialogResult.No Then
                ' Resetting DialogResult to None keeps the modal form open when the user answers
                ' No.
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            '---------------------------------------------------------------------------------------
            'Sure - Don't make any changes and close the form
            '---------------------------------------------------------------------------------------
            ObjectBackup.RestoreObjects(backupEnum.backupJunctions)
        End If

        Dim Dummy As Integer

        ' Both the confirmed-cancel and no-changes paths destroy the scratch junction at index 0
        ' that BTN_OpenSpecWindow_Click created.
        Call DestroyJctObject(0, False, Dummy, True)
        Me.Close()

        ' Also closes the default instance of the common-parameters form.
        My.Forms.GlobalJctCommonForm.Close()

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(520)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim J As Integer
        Dim JctIndex As Integer
        Dim Dummy As Integer
        Dim ArrowFiedError As Boolean

        ' If ClearOutputWindows reports an error through the flag, OK is abandoned and the form
        ' stays open with the backup still held.
        Call ClearOutputWindows(False, True, True, ArrowFiedError, False)
        If ArrowFiedError Then Exit Sub

        ' The model is flagged as unsaved (without erasing output) and its status is refreshed.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

        Call SetModelStatus(False, False, True)

        ' Releasing the backup makes the applied changes final; this form can no longer undo them.
        ObjectBackup.ReleaseObjects(backupEnum.backupJunctions)

        ' Each checked entry's value is a junction index. Only checked junctions get their image
        ' and label refreshed.
        For J = 0 To LST_Junctions.AFTList.Count - 1
            If LST_Junctions.GetItemChecked(J) Then
                JctIndex = LST_Junctions.AFTList(J).Value
                '------------------------------------
                'Change the image for a jct
                '------------------------------------
                JctObj(JctIndex).UpdateJctImageSize()
                JctObj(JctIndex).UpdateJctImageSize()
                JctObj(JctIndex).UpdateJctLabel(True)
            End If
        Next J


        Call DestroyJctObject(0, False, Dummy, True)

        ' Refreshes the workspace's undefined-objects lists so they reflect the edited junction
        ' data.
        FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()

        Me.Close()

    End Sub


    Private Sub LST_Junctions_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LST_Junctions.MouseUp
        '---------------------------------------------------------------------------------------
        'Check to see if anything is selected
        '---------------------------------------------------------------------------------------
        Call CheckForStepFour()
    End Sub

    Private Sub LST_Junctions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Junctions.SelectedIndexChanged

        ' Sets the denominator of the "Selected:" count. In Common mode it is MaxJctIndex (all
        ' junctions); otherwise it is the count for the chosen type. For example, 3 checked out of
        ' 8 of that type uses 8.
        If OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If

    End Sub

    Private Sub BTN_OpenSpecWindow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OpenSpecWindow.Click
        Dim JctIndex As Integer
        Dim JustCancel As Boolean
        Dim CompIndex As Integer
        Dim Comptype As Integer

        ' In Common mode this value is 0, so the scratch junction is created with type 0.
        Comptype = CMB_JunctionTypes.SelectedItem.value

        ' An empty checklist means there is nothing to edit, so a message names the type and
        ' nothing is created.
        If LST_Junctions.AFTList.Count = 0 Then
            Cursor.Current = Cursors.Default


            Dim Answer As String

            Answer = "There are no " & JunctionTypeText(Comptype) & " junctions in this model. Cannot select data."
            Call ShowMessage(Answer, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        Else
            CompIndex = 0
            ' Any previous scratch junction at index 0 is destroyed before a fresh one of the
            ' chosen type is created there. Each opening of the editor therefore starts from a new
            ' object.
            Call DestroyJctObject(0, False, JctIndex, True)

            Call CreateJctObject("", 0, Comptype, False, JctIndex)

            FORMWorkspace.WorkspaceJctIndex = 0
            JustCancel = False

            ' Common mode opens the common-parameters dialog, and Specific mode opens the spec
            ' window in global-edit usage. With the Existing option neither dialog opens,
            ' JustCancel stays False, and the grid is built directly.
            If OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0 Then
                Dim JLC As New GlobalJctCommonForm
                Dim AnswerJL As System.Windows.Forms.DialogResult
                AnswerJL = JLC.ShowDialog
                If AnswerJL = Windows.Forms.DialogResult.Cancel Then JustCancel = True

            ElseIf OPT_JunctionTypes_Specific.Checked Then
                Call ShowJctSpecForm(1, JustCancel, specwinUsageEnum.specwinUsageGlobalEdit, 0)

            End If

            ' On cancel (except in Existing mode), the grid and its selection and filter controls
            ' are hidden, and the scratch junction is destroyed. Nothing is left to apply until
            ' the editor is opened again.
            If JustCancel And Not OPT_JunctionTypes_Existing.Checked Then
                GRD_SpecificJctChanges.Rows = 0
                GRD_SpecificJctChanges.Visible = False
                BTN_SelectData_All.Visible = False
                BTN_SelectData_Invert.Visible = False
                BTN_SelectData_None.Visible = False
                OPT_ShowGEParams_All.Visible = False
                OPT_ShowGEParams_Selected.Visible = False
                OPT_ShowGEParams_CollapseAll.Visible = False

                Call DestroyJctObject(0, False, JctIndex, True)

                Exit Sub
            Else
                Call SetupEditGrid()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows the parameter-editing controls, advances the directions to step 3, and fills the grid
    ''' from the scratch junction at index 0 according to the chosen mode. It expects that junction
    ''' to already exist, except in Existing mode.
    ''' </summary>
    Private Sub SetupEditGrid()

        Call Directions_SetupForNextStep(3)

        BTN_SelectData_All.Visible = True
        BTN_SelectData_Invert.Visible = True
        BTN_SelectData_None.Visible = True

        LBL_Parameters.Visible = True
        LBL_Parameters.Enabled = True

        BTN_ApplyChanges.Enabled = True

        OPT_ShowGEParams_All.Visible = True
        OPT_ShowGEParams_Selected.Visible = True
        OPT_ShowGEParams_CollapseAll.Visible = True

        GRD_SpecificJctChanges.Visible = True

        GRD_SpecificJctChanges.ColAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
        GRD_SpecificJctChanges.ColAlignment(4) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter

        Dim HasChangedItem As Boolean

        ' Common mode fills the grid with only the parameters shared across junction types. The
        ' specific and existing branches use the type's full edit grid.
        If OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            '------------------------------------
            'Displaying common parameters for multiple jct types in this model
            '------------------------------------
            JctObj(0).FillEditGridJctCommon(GRD_SpecificJctChanges, JctObj(0), True)

        ElseIf OPT_JunctionTypes_Specific.Checked Then

            '------------------------------------
            'Displaying specific jct type data for this model
            '------------------------------------
            HasChangedItem = JctObj(0).FillEditGrid(GRD_SpecificJctChanges)

        ElseIf OPT_JunctionTypes_Existing.Checked Then

            ' In Existing mode a missing scratch junction is created with the combo's type. Values
            ' are copied into it only when a junction is chosen (value above 0).
            If JctObj(0) Is Nothing Then
                Call DestroyJctObject(0, False, 0, True)
                Call CreateJctObject("", 0, CMB_JunctionTypes.AFTListSelectedValue, False, 0)
                If CMB_ExistingJunctions.AFTListSelectedValue > 0 Then
                    JctObj(0).CopyMeFrom(JctObj(CMB_ExistingJunctions.AFTListSelectedValue), 2)
                End If
            End If

            HasChangedItem = JctObj(0).FillEditGrid(GRD_SpecificJctChanges)

        End If

        '-------------------------------------------
        '  Set up edit grid 
        '-------------------------------------------
        With GRD_SpecificJctChanges
            ' The grid is shown as an outline. Column 0 is a fixed 20-wide column holding the
            ' expand and collapse symbols, and the remaining columns are auto-sized to their
            ' content.
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeOutline
            .GridLines = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridFlatHorz
            .OutlineCol = 0
            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSymbols
            .ColWidth(0) = 20
            .AutoSizeCols(1, 1, 10)
            .AutoSizeCols(2, 2, 20)
            .AutoSizeCols(3, .Cols - 1, 5)

        End With

        ' Moves the grid's current cell back to the top-left after it is refilled.
        GRD_SpecificJctChanges.Select(0, 0)

    End Sub

End Class
