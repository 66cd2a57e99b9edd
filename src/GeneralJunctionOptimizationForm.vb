Option Explicit On

Imports System.Text
Imports C1.Win.C1FlexGrid

''' <summary>
''' Edits the junction design requirement sets (JctConstraints), or with FormUsageType
''' ControlValve the control valve design requirement sets (CVConstraints), as
''' PumpOptimizationForm does for pumps. The junctions that use a set are updated when it is
''' renamed or deleted, and Cancel restores the sets as they were when the form opened.
''' </summary>
Partial Friend Class GeneralJunctionOptimizationForm
    Inherits System.Windows.Forms.Form

    Friend Enum FormUsageTypeEnum
        GeneralJunction = 0
        ControlValve = 9
    End Enum

    ''' <summary>Which design requirement sets are edited; also the constraint object type.</summary>
    Friend FormUsageType As FormUsageTypeEnum = FormUsageTypeEnum.GeneralJunction

    ''' <summary>The constraint manager the form edits.</summary>
    Private ReadOnly Property Constraints As CConstraintManager
        Get
            If FormUsageType = FormUsageTypeEnum.ControlValve Then Return CVConstraints
            Return JctConstraints
        End Get
    End Property

    ''' <summary>Heading of the sets in a design requirement file.</summary>
    Private ReadOnly Property FileHeading As String
        Get
            If FormUsageType = FormUsageTypeEnum.ControlValve Then Return "[CONTROL VALVE CONSTRAINT SETS]"
            Return "[JUNCTION CONSTRAINT SETS]"
        End Get
    End Property

    ''' <summary>
    ''' Whether junction JctIndex is of the kind whose design requirements are edited: control
    ''' valves for ControlValve, every other junction otherwise.
    ''' </summary>
    Private Function IsEditedJct(ByVal JctIndex As Integer) As Boolean
        If FormUsageType = FormUsageTypeEnum.ControlValve Then Return JctObj(JctIndex).JctType = 9
        Return JctObj(JctIndex).JctType <> 9 AndAlso JctObj(JctIndex).JctType <> 17
    End Function

    Private Enum ActionEnum
        ActionDelete = 1
        ActionRename = 2
        ActionSave = 3
        ActionSaveAll = 4
        ActionLoad = 5
    End Enum

    ' Keep track of current constraint set.
    Private mvarCurrentConstraintSet As Integer

    ' Keep track of current row in constraint grid for updating
    ' purposes.
    Private RowOnFocus As Integer

    ' Keep track of current col in constraint grid for updating
    ' purposes.
    Private ColOnFocus As Integer

    ' Save copy of original constraint object.
    Private SaveConstraints As CConstraintManager

    ' Keep track of items deleted.
    Private ItemsDeleted As Boolean

    Private Sub GeneralJunctionOptimizationForm_KeyDown(ByVal sender As Object,
                                             ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ' Modifier flags lie above the low 16 bits of KeyData. For example, Ctrl+K gives &H2004B,
        ' and dividing by &H10000 yields 2.
        Dim KeyState As Integer = CInt(e.KeyData) \ &H10000

        ' CTRL+K - View simulation inputs as text
        If ((e.Modifiers = Keys.Control) And (e.KeyCode = Keys.K)) Then
            KeyCode = 0
        Else
            ' F1
            If (KeyCode = 112) Then
                BTN_Help_Click(BTN_Help, New System.EventArgs)
                KeyCode = 0
            End If
        End If
    End Sub

    Private Sub GeneralJunctionOptimizationForm_Load(ByVal sender As Object,
                                          ByVal e As System.EventArgs) _
                                          Handles MyBase.Load
        Dim ButtonImage As Bitmap

        ' Errors are skipped only when EXE_Mode is set. Otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Cursor.Current = Cursors.Default
        SetFonts(Me)
        If FormUsageType = FormUsageTypeEnum.ControlValve Then Me.Text = "Control Valve Design Requirements"

        ItemsDeleted = False
        ' 0 means no set is selected. UpdatePreviousConstraintSet and LoadContraintSetInfo then do
        ' nothing with the grid.
        mvarCurrentConstraintSet = 0

        ' Disable grid by default.
        Call EnableGrid(GRD_ConstraintParams, False, False)

        ' Show design requirements by default.
        SSTab.SelectedTab = TAB_ConstraintSets

        ' See if we are in the viewer version of the application.
        If ViewerVersion Then
            BTN_OK.Visible = False
            LBL_ReadOnly.Visible = True
        Else
            BTN_OK.Visible = True
            LBL_ReadOnly.Visible = False
        End If

        ' Load property types.
        Call LoadConstraintTypes()


        ' Load current design requirements into the design requirement list.
        Call Constraints.LoadConstraintList(LST_ConstraintDataSets, -2)

        ' Load valid indices for design requirement combo boxes.
        Call SetConstraintComboBoxIndices()


        ' Store copy of constraint manager in case the user presses CANCEL.
        SaveConstraints = New CConstraintManager
        ' The snapshot is taken after loading and before any edit, so Cancel returns to the state
        ' at open. The 17 matches the component-type index used with NumberOfComponentTypes.
        Call Constraints.StoreConstraintManager(SaveConstraints, CInt(FormUsageType))

        ' Add buttons and bitmaps.
        mDeleteSet.Image = My.Resources.aft16_Delete
        mRenameSet.Image = My.Resources.aft16_Label_Rename
        mSaveSet.Image = My.Resources.tl_Common_1004_save
        mSaveAllSets.Image = My.Resources.SaveAs
        mLoadSets.Image = My.Resources.aft16_load2

        ' Add picture and button above.
        ButtonImage = My.Resources.ArrowDown
        ' Only pixels of exactly this RGB colour become transparent.
        ButtonImage.MakeTransparent(System.Drawing.Color.FromArgb(212, 208, 200))
        BTN_EditConstraintSet.Image = ButtonImage
        BTN_EditConstraintSet.ImageAlign = ContentAlignment.MiddleRight

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Junctions refer to a requirement by its name, so each junction is searched for the selected
    ''' set's name. When no junction uses the set, no confirmation is shown and the set is deleted
    ''' at once.
    ''' </summary>
    Private Sub DeleteConstraintSet()
        Dim i As Integer
        Dim j As Integer
        Dim ItemsToBeRemoved As Integer
        Dim AffectedItems() As String
        Dim MyResponse As DialogResult
        Dim TextToAdd As String
        Dim MyInfoForm As InfoForm
        Dim SetName As String = LST_ConstraintDataSets.AFTListSelectedNameText()

        If EXE_Mode Then On Error Resume Next

        ' Count junctions that use the item to be removed.
        ItemsToBeRemoved = 0
        For j = 1 To MaxJctIndex
            If IsEditedJct(j) AndAlso JctObj(j).SpecificJunctionType.FindConstraint(SetName) Then
                ItemsToBeRemoved = ItemsToBeRemoved + 1
                ReDim Preserve AffectedItems(ItemsToBeRemoved)
                AffectedItems(ItemsToBeRemoved) = JctObj(j).NumberAndName(True, 1, False)
            End If
        Next j

        ' Retrieve approval from user.
        If ItemsToBeRemoved > 0 Then
            MyInfoForm = New InfoForm
            With MyInfoForm
                .Text = "Delete Design Requirement"
                .LBL_Header.Text = "Design Requirement Info:"
                .LBL_Question.Text = "Are you sure you want to delete the " &
                                     "design requirement: " & SetName & "?"

                With .LST_Info
                    If ItemsToBeRemoved = 1 Then
                        TextToAdd = "This design requirement is being used by 1 junction."
                    Else
                        TextToAdd = "This design requirement is being used by " &
                                     ItemsToBeRemoved & " junctions."
                    End If
                    Call .AFTListAdd(TextToAdd)
                    Call .AFTListAdd("If you delete this design requirement, the " &
                                     "junctions listed below will lose their design requirement data.")
                    Call .AFTListAdd("")
                End With
                Call .ShowOKCancelWithArray(AffectedItems, ItemsToBeRemoved, False, False)
                MyResponse = .ShowDialog(Me)
                If MyResponse = DialogResult.Cancel Then
                    Exit Sub
                End If

                ' Save backup for restore
                If ItemsDeleted = False Then
                    ItemsDeleted = True
                    Call ObjectBackup.SaveObjects(backupEnum.backupJunctions)
                End If

                ' Remove the requirement from the junctions and update their status.
                For j = 1 To MaxJctIndex
                    If IsEditedJct(j) AndAlso JctObj(j).SpecificJunctionType.FindConstraint(SetName) Then
                        Call JctObj(j).SpecificJunctionType.RemoveConstraint(SetName)
                        Call JctObj(j).IsJctDefined(False, True)
                    End If
                Next j
            End With
        End If

        ' Remove design requirement from list.
        i = LST_ConstraintDataSets.AFTListSelectedValue
        Call Constraints.DeleteConstraintSet(i)
        ' Zeroed before the list is reloaded, so any selection change raised by the reload does
        ' not write stale grid contents into a set.
        mvarCurrentConstraintSet = 0
        Call Constraints.LoadConstraintList(LST_ConstraintDataSets, -2)

        ' Reload grid info since there are no more items in the list.
        Call LoadContraintSetInfo()
        Call EnableGrid(GRD_ConstraintParams, False, False)

        ' Disable options.
        Call EnableOptions(OPT_ShowConstraintParams_All, False)
        Call EnableOptions(OPT_ShowConstraintParams_Selected, False)
    End Sub

    Private Sub LoadConstraintSet()
        Dim FileNum As Integer
        Dim FileName As String
        Dim ErrNumber As Integer
        Dim MyResponse As DialogResult
        Dim MyMessage As StringBuilder

        ' Errors are suppressed here regardless of EXE_Mode. The Err.Number check below relies on
        ' this.
        On Error Resume Next

        ' Display open dialog
        MyResponse = DisplayOpenFileDialog("Load Design Requirement",
                                           "Data Files (*.dat)|*.dat|All Files (*.*)|*.*",
                                           ".dat",
                                           "*.dat",
                                           Me,
                                           Nothing)

        ' check for errors from CMDialog
        If (MyResponse = DialogResult.Cancel) Then
            Exit Sub
        ElseIf (Err.Number) Then
            MyMessage = New StringBuilder
            MyMessage.AppendLine("The following error occurred while opening data file:")
            MyMessage.AppendLine()
            MyMessage.Append(Space(6)).Append(CMDialogErrorCheck(Err.Number))
            Call ShowMessage(MyMessage,
                             MessageBoxButtons.OK,
                             MessageBoxIcon.Exclamation,
                             Me,
                             -1,
                             MessageBoxDefaultButton.Button1,
                             Nothing)
            Exit Sub
        Else
            ' retrieve filename from CMDialog
            FileName = FORMMDI.CMDialogOpen.FileName
        End If

        ' Open file and read info if version number is OK
        FileNum = newFreeFile()
        Call NewFileOpen(FileNum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)

        ' Move to heading
        NEWFindHeading(FileNum, FileHeading, ErrNumber, False, False)
        ' A file without the heading is rejected and closed before anything is read into
        ' Constraints.
        If ErrNumber Then
            Call ShowMessage("This is not a valid Design Requirement file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
            Exit Sub
        End If

        ' Load from file.
        Call Constraints.ReadConstraintSetsFromFile(FileNum, ErrNumber)

        ' Reload constraint info box.
        Call Constraints.LoadConstraintList(LST_ConstraintDataSets, -2)

        NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
    End Sub

    Private Sub LoadConstraintTypes()
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        With GRD_ConstraintParams
            ' Set headers.
            .TextMatrix(0, 0) = "Apply"
            .TextMatrix(0, 1) = "Constraint Name"
            .TextMatrix(0, 2) = "Value"
            .TextMatrix(0, 3) = "Units"

            ' Set check boxes.
            .Cell(Classic.CellPropertySettings.flexcpChecked, 1, 0, (.Rows - 1), 0) = Classic.CellCheckedSettings.flexUnchecked

            ' Set column widths and alignments.
            .Rows = Constraints.NumConstraintTypes + 1
            .ColAlignment(0) = Classic.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(1) = Classic.AlignmentSettings.flexAlignLeftBottom
            .ColAlignment(2) = Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(3) = Classic.AlignmentSettings.flexAlignLeftBottom

            ' Center-align all headers.
            For I = 0 To (.Cols - 1)
                .FixedAlignment(I) = Classic.AlignmentSettings.flexAlignCenterCenter
            Next I

            ' Load constraint names and store constraint index in Row array data.
            For I = 1 To Constraints.NumConstraintTypes
                .TextMatrix(I, 1) = Constraints.ConstraintTypeName(I)
                .RowData(I) = Constraints.ConstraintType(I)
                .Cell(Classic.CellPropertySettings.flexcpPictureAlignment,
                      I, 0) = Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
            Next I

            ' Load constraint types into grid.
            .AutoSize(0)
            .AutoSize(1)
            .ColWidth(.Cols - 1) = 100
        End With

        ' Set column widths.
        Call SizeGridGeneric(GRD_ConstraintParams, 10, 0, False, False)
        ' Applied after SizeGridGeneric so the Units column finishes at width 100 whatever the
        ' generic sizing chose.
        GRD_ConstraintParams.ColumnCollection(3).Width = 100
    End Sub

    ''' <summary>
    ''' Columns 0, 2 and 3 of every row are cleared first, so rows from a previously shown set never
    ''' remain. Parameters whose type has no matching grid row are skipped because K stays 0.
    ''' </summary>
    Private Sub LoadContraintSetInfo()
        Dim CID As Integer
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer

        If EXE_Mode Then On Error Resume Next

        ' Disable current selections before going through file.
        With GRD_ConstraintParams
            .Cell(Classic.CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = Classic.CellCheckedSettings.flexUnchecked
            .Cell(Classic.CellPropertySettings.flexcpText, 1, 2, .Rows - 1, 3) = ""
        End With

        ' Load constraint information if a constraint set is selected.
        If mvarCurrentConstraintSet > 0 Then
            Dim TempConstraint As CConstraintSet = Constraints.ConstraintSet(mvarCurrentConstraintSet)

            ' Find corresponding location in grid and change to proper values.
            For I = 1 To TempConstraint.NumConstraintParams
                ' Get constraint type.
                CID = Constraints.ConstraintType(TempConstraint(I))
                K = 0

                ' Find row in grid to assign values to.
                For J = 1 To GRD_ConstraintParams.Rows - 1
                    ' Takes the first row whose RowData equals the type ID.
                    If GRD_ConstraintParams.RowData(J) = CID Then
                        ' Found it, exit.
                        K = J
                        Exit For
                    End If
                Next J

                ' Set checkbox and values in correct location.
                If K > 0 Then
                    GRD_ConstraintParams.Cell(Classic.CellPropertySettings.flexcpChecked, K, 0) = Classic.CellCheckedSettings.flexChecked
                    GRD_ConstraintParams.TextMatrix(K, 2) = TempConstraint.ConstraintValue(I)
                    GRD_ConstraintParams.TextMatrix(K, 3) = TempConstraint.ConstraintUnits(I)
                End If
            Next I

            ' Release constraint object.
            TempConstraint = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Junction references are renamed from the old list text, so OldString must be read before
    ''' the list entry changes.
    ''' </summary>
    Private Sub RenameConstraintSet()
        Dim NewString As String
        Dim OldString As String
        Dim Index As Integer
        Dim I As Integer
        Dim j As Integer

        Dim NameTypeRenForm As New NameForm
        Dim MyResponse As DialogResult

        If EXE_Mode Then On Error Resume Next

        ' Make sure there are items in the list.
        If LST_ConstraintDataSets.SelectedIndex < 0 Then Exit Sub

        ' Load name form
        With NameTypeRenForm
            .Text = "Rename Design Requirement"
            .LBL_Header.Text = "Design Requirement Name:"

            ' load current name into text box
            .TXT_Name.Text = LST_ConstraintDataSets.AFTListSelectedNameText()

            ' show modal dialog box
            MyResponse = .ShowDialog(Me)
        End With

        ' Exit if command button isn't Ok.
        If FormWasCancelled(NameTypeRenForm) Then Exit Sub

        ' Store old and new names for name updating purposes.
        OldString = LST_ConstraintDataSets.AFTListSelectedNameText()
        ' Leading and trailing spaces are removed from the new name. The old name is matched
        ' exactly as it appears in the list.
        NewString = NameTypeRenForm.TXT_Name.Text.Trim()
        Index = LST_ConstraintDataSets.AFTListSelectedValue()

        ' Change name of selected item.
        Constraints.ConstraintSet(Index).SetName = NewString

        ' Change name in all junctions that use the set.
        For j = 1 To MaxJctIndex
            If IsEditedJct(j) AndAlso JctObj(j).SpecificJunctionType.FindConstraint(OldString) Then
                Call JctObj(j).SpecificJunctionType.RemoveConstraint(OldString)
                Call JctObj(j).SpecificJunctionType.AddConstraint(NewString)
            End If
        Next j

        ' Update information in combo box window.
        LST_ConstraintDataSets.AFTListChangeNameText(LST_ConstraintDataSets.SelectedIndex,
                                                     NewString)
    End Sub

    ''' <summary>
    ''' Index 0 saves only the selected set; any other value saves every set. The grid is flushed
    ''' first so unsaved edits are included in the file.
    ''' </summary>
    Private Sub SaveConstraintSet(ByVal Index As Integer)
        Dim FileNum As Integer
        Dim I As Integer
        Dim FileName As String
        Dim Action As String
        Dim StartSet As Integer
        Dim EndSet As Integer
        Dim MyResponse As DialogResult
        Dim MyMessage As StringBuilder

        On Error Resume Next

        ' Read current information nothing has been saved to the constraint object.
        If mvarCurrentConstraintSet > 0 Then
            Call UpdatePreviousConstraintSet()
        End If

        ' If there is no data, exit.
        If (LST_ConstraintDataSets.SelectedIndex = -1) And (Index = 0) Then Exit Sub

        ' Load dialog box.
        MyResponse = DisplaySaveFileDialog("Save Design Requirements",
                                           "Data Files (*.dat)|*.dat|All Files (*.*)|*.*",
                                           ".dat",
                                           "*.dat",
                                           Me,
                                           Nothing,
                                           True)

        ' Check for errors.
        If (MyResponse = DialogResult.Cancel) Then
            Exit Sub
        ElseIf (Err.Number) Then
            MyMessage = New StringBuilder
            MyMessage.AppendLine("The following error occurred while saving data:")
            MyMessage.Append(Space(6)).AppendLine(CMDialogErrorCheck(Err.Number))
            Call ShowMessage(MyMessage,
                             MessageBoxButtons.OK,
                             MessageBoxIcon.Exclamation,
                             Me,
                             -1,
                             MessageBoxDefaultButton.Button1,
                             Nothing)
            Exit Sub
        Else
            ' Get filename.
            FileName = FORMMDI.CMDialogSave.FileName
        End If

        ' Get start and end sets.
        If Index = 0 Then
            StartSet = LST_ConstraintDataSets.AFTListSelectedValue()
            EndSet = StartSet
        Else
            StartSet = 1
            EndSet = Constraints.NumConstraintSets
        End If

        ' Get file number.
        FileNum = FreeFile()

        ' Save constraint data to the specified file
        FileOpen(FileNum, FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Shared)
        PrintLine(FileNum, AFTAppNameVer & " Design Requirements")

        ' Save constraint data sets
        PrintLine(FileNum, FileHeading)
        ' In VB, & binds more loosely than + and -, so the count is computed first. For example,
        ' StartSet 1 and EndSet 4 writes "Number Constraint Sets =4".
        Action = "Number Constraint Sets =" & EndSet - StartSet + 1
        PrintLine(FileNum, Action)

        ' Cycle through each constraint set and print it.
        For I = StartSet To EndSet
            ' Sets are renumbered from 1 in the file. Saving only set 3 writes it as set 1 with a
            ' count of 1.
            Call Constraints.WriteConstraintSet(I, FileNum, I - StartSet + 1)
        Next I

        FileClose(FileNum)
    End Sub

    ''' <summary>
    ''' Stores a flag of 1 on the Units column for a row that is checked or has both a value and
    ''' units, and 0 otherwise.
    ''' </summary>
    Private Sub SetConstraintComboBoxIndices()
        Dim ColIndex As Long
        Dim RowIndex As Long

        With GRD_ConstraintParams
            ' Check value column.
            ColIndex = 3

            ' Cycle through each row and see if it can be edited.
            For RowIndex = 1 To (.Rows - 1)
                ' Lock against user inputs if value is not checked.
                If (((.TextMatrix(RowIndex, 2) <> "") And (.TextMatrix(RowIndex, 3) <> "")) Or (.Cell(Classic.CellPropertySettings.flexcpChecked, RowIndex, 0) = Classic.CellCheckedSettings.flexChecked)) Then
                    .Cell(Classic.CellPropertySettings.flexcpData, RowIndex, ColIndex) = 1
                Else
                    .Cell(Classic.CellPropertySettings.flexcpData, RowIndex, ColIndex) = 0
                End If
            Next RowIndex
        End With
    End Sub

    ''' <summary>
    ''' mLoadSets is never disabled, since loading needs no selection. Nothing changes unless the
    ''' requirements tab is selected.
    ''' </summary>
    Private Sub ToolbarEnableItems()
        ' If design requirement is selected, enable edit item.
        If TAB_ConstraintSets.IsSelected Then
            If LST_ConstraintDataSets.SelectedIndex >= 0 Then
                mDeleteSet.Enabled = True
                mRenameSet.Enabled = True
                mSaveSet.Enabled = True
                mSaveAllSets.Enabled = True
            Else
                mDeleteSet.Enabled = False
                mRenameSet.Enabled = False
                mSaveSet.Enabled = False
                mSaveAllSets.Enabled = False
            End If
        End If
    End Sub
    Private Sub mEditConstraint_ItemClicked(ByVal sender As System.Object,
                                            ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditConstraint.ItemClicked
        Me.Cursor = Cursors.WaitCursor
        If SSTab.SelectedTab Is TAB_ConstraintSets Then
            ' The menu is hidden before the action runs, because the action may open modal
            ' dialogs.
            mEditConstraint.Hide()
            Select Case e.ClickedItem.Name
                Case mDeleteSet.Name
                    DeleteConstraintSet()
                Case mRenameSet.Name
                    RenameConstraintSet()
                Case mSaveSet.Name
                    SaveConstraintSet(0)
                Case mSaveAllSets.Name
                    SaveConstraintSet(1)
                Case mLoadSets.Name
                    LoadConstraintSet()

            End Select
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the current set entirely from the grid, so it must run while the grid still shows
    ''' set mvarCurrentConstraintSet and before that variable is changed. Only checked rows with
    ''' both a value and units are kept. A checked row missing either one is dropped from the set.
    ''' </summary>
    Private Sub UpdatePreviousConstraintSet()
        Dim I As Integer
        Dim RetVal As Integer

        If EXE_Mode Then On Error Resume Next

        ' Make sure there is more than 1 row.
        If GRD_ConstraintParams.Rows < 2 Then Exit Sub

        ' Make sure there are constraint sets setup.
        If mvarCurrentConstraintSet = 0 Then Exit Sub

        ' Clear all known constraint information.
        Constraints.ConstraintSet(mvarCurrentConstraintSet).ClearConstraintParams()

        ' Cycle through constraint data and store only if checked.
        With GRD_ConstraintParams
            For I = 1 To (.Rows - 1)
                If .Cell(Classic.CellPropertySettings.flexcpChecked, I, 0) = Classic.CellCheckedSettings.flexChecked Then
                    If ((.TextMatrix(I, 2) <> "") And (.TextMatrix(I, 3) <> "")) Then
                        RetVal = Constraints.ConstraintSet(mvarCurrentConstraintSet).AddConstraintParam(.RowData(I), .TextMatrix(I, 1), CSingle(.TextMatrix(I, 2), False, False), .TextMatrix(I, 3))
                    End If
                End If
            Next I
        End With
    End Sub

    ''' <summary>
    ''' Form.CancelButton points at this button, so pressing Escape also runs this handler and
    ''' restores the snapshot. The junction backup is restored only if a deletion took one during
    ''' this session.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal sender As System.Object,
                                 ByVal e As System.EventArgs) Handles BTN_Cancel.Click

        ' Release original constraint information.
        Call Constraints.RestoreConstraintManager(SaveConstraints)
        SaveConstraints = Nothing

        ' Reload backup if junction requirements were deleted.
        If ItemsDeleted Then
            Call ObjectBackup.RestoreObjects(backupEnum.backupJunctions)
        End If

        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_CreateConstraintSet_Click(ByVal sender As System.Object,
                                              ByVal e As System.EventArgs) Handles BTN_CreateConstraintSet.Click
        Dim MyResponse As DialogResult
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        ' Read current information nothing has been saved to the constraint object.
        If mvarCurrentConstraintSet > 0 Then Call UpdatePreviousConstraintSet()

        Dim NameTypeRenForm As New NameForm

        ' Load name form
        With NameTypeRenForm
            .Text = "New Design Requirement Name"
            .LBL_Header.Text = "Design Requirement Name:"

            ' show modal dialog box
            MyResponse = .ShowDialog(Me)
        End With

        ' Exit if command button isn't Ok.
        If MyResponse = DialogResult.Cancel Then Exit Sub

        ' Clear current constraint set information on form.
        mvarCurrentConstraintSet = 0
        ' mvarCurrentConstraintSet is 0 at this point, so the call only blanks the grid. The
        ' simulated selection change at 1187 then has nothing stale to write back.
        Call LoadContraintSetInfo()

        ' Add new constraint set to constraint manager and list.
        With Constraints
            I = .CreateConstraintSet(NameTypeRenForm.TXT_Name.Text.Trim())
            Call LST_ConstraintDataSets.AFTListAdd(.ConstraintSet(I).SetName, I)
        End With

        ' Set current constraint set and display it.
        With LST_ConstraintDataSets
            Call .AFTListSetSelectedItem(I, True)
            LST_ConstraintDataSets_SelectedIndexChanged(Nothing, Nothing)
        End With
        ' The set index from CreateConstraintSet is reassigned after the selection handler has
        ' run, so the current set is the new one even if the handler read a different value.
        mvarCurrentConstraintSet = I
    End Sub

    Private Sub BTN_EditConstraintSet_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) Handles BTN_EditConstraintSet.Click

        If TAB_ConstraintSets.IsSelected Then
            ToolbarEnableItems()
            ' A Y offset equal to the button's height opens the menu directly below the button.
            mEditConstraint.Show(CType(sender, Control), 0, CType(sender, System.Windows.Forms.Button).Height)
        End If
    End Sub

    Private Sub BTN_Help_Click(ByVal sender As System.Object,
                               ByVal e As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(2503)
    End Sub

    ''' <summary>
    ''' Grid edits are flushed before outputs are cleared, so the set the user was editing is
    ''' included. If ClearOutputWindows reports that the message must be hidden, the dialog stays
    ''' open with all edits still in memory.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles BTN_OK.Click
        Dim HideErrorMessage As Boolean

        If EXE_Mode Then On Error Resume Next

        ' Read current information nothing has been saved to the constraint object.
        If mvarCurrentConstraintSet > 0 Then Call UpdatePreviousConstraintSet()

        ' Clear all output windows.
        Call ClearOutputWindows(False, True, True, HideErrorMessage, False)

        ' Check flag to see if message has to be hidden.
        If HideErrorMessage Then Exit Sub

        ' Declare the model as not saved
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

        ' Release backup information.
        If (ItemsDeleted) Then
            ' Releasing the backup makes any requirement deletions on junctions permanent. Cancel is
            ' then no longer able to restore them.
            Call ObjectBackup.ReleaseObjects(backupEnum.backupJunctions)
        End If

        ' Release original constraint information.
        SaveConstraints = Nothing
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checking a box fills Units with the preferred units, or "N/A" when the type has no unit
    ''' type. Unchecking clears both the value and the units. Column 1 exits early so the row flags
    ''' are not recomputed.
    ''' </summary>
    Private Sub GRD_ConstraintParams_AfterEdit(ByVal sender As System.Object,
                                               ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ConstraintParams.AfterEdit
        Dim ConstraintIndex As Integer
        Dim ConstraintDefn As Integer
        Dim UnitIndex As Integer

        If EXE_Mode Then On Error Resume Next

        With GRD_ConstraintParams
            ' Key off of edited column.
            Select Case e.Col
                Case 0
                    ' Checkbox was edited. Find constraint index.
                    ConstraintDefn = GRD_ConstraintParams.RowData(e.Row)
                    ConstraintIndex = Constraints.GetConstrintIndexFromID(ConstraintDefn)

                    ' Set units to units based on data setup in main program.
                    If (ConstraintIndex > 0) And (.Cell(Classic.CellPropertySettings.flexcpChecked, e.Row, e.Col) = Classic.CellCheckedSettings.flexChecked) Then
                        UnitIndex = Constraints.ConstraintUnitType(ConstraintIndex)
                        If UnitIndex >= 0 Then
                            .TextMatrix(e.Row, 3) = ParameterData.PreferredUnits(UnitIndex)
                        Else
                            .TextMatrix(e.Row, 3) = "N/A"
                        End If
                    Else
                        .TextMatrix(e.Row, 3) = ""
                        .TextMatrix(e.Row, 2) = ""
                    End If

                Case 1
                    Exit Sub

                Case 2

                Case 3

            End Select
        End With

        ' Set index lists in combo boxes.
        Call SetConstraintComboBoxIndices()
    End Sub

    Private Sub GRD_ConstraintParams_BeforeEdit(ByVal sender As System.Object,
                                                ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ConstraintParams.BeforeEdit
        Dim ConstraintIndex As Integer
        Dim ConstraintDefn As Integer
        Dim UnitIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Clear combo list so that random combo lists are not assigned during editing.
        GRD_ConstraintParams.ComboList = ""

        ' Key off of edited column.
        Select Case e.Col
            Case 0

            Case 1
                ' Constraint names cannot be edited. Force cancel.
                e.Cancel = True

            Case 2
                ' Prevent edit if constraint type has not been assigned an index.
                If (GRD_ConstraintParams.Cell(Classic.CellPropertySettings.flexcpChecked, e.Row, 0) = Classic.CellCheckedSettings.flexUnchecked) Then
                    e.Cancel = True
                End If

            Case 3
                ' Find constraint index based on available constraint data.
                ConstraintDefn = GRD_ConstraintParams.RowData(e.Row)
                ConstraintIndex = Constraints.GetConstrintIndexFromID(ConstraintDefn)

                ' Check to see if constraint is in the list.
                If ConstraintIndex > 0 Then
                    ' Find unit type based on constraint type and name.
                    UnitIndex = Constraints.ConstraintUnitType(ConstraintIndex)
                    If UnitIndex < 0 Then
                        ' N/A setting used on some constraints.
                        e.Cancel = True
                    Else
                        If (GRD_ConstraintParams.Cell(Classic.CellPropertySettings.flexcpChecked, e.Row, 0) = Classic.CellCheckedSettings.flexUnchecked) Then
                            e.Cancel = True
                        Else
                            ' Assign default set if no units were selected.
                            If Not UnitsExist(GRD_ConstraintParams.TextMatrix(e.Row, e.Col)) Then
                                GRD_ConstraintParams.TextMatrix(e.Row, e.Col) = ParameterData.PreferredUnits(UnitIndex)
                            End If
                        End If
                    End If
                    GRD_ConstraintParams.ComboList = GetGridComboUnitString(UnitIndex)
                End If

            Case 4
                ' Force cancel.
                e.Cancel = True

        End Select
    End Sub

    Private Sub GRD_ConstraintParams_MouseDown(ByVal sender As Object,
                                               ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_ConstraintParams.MouseDown
        Dim MyResponse As DialogResult

        ' Clicking the disabled grid offers to create a requirement when none exist. Otherwise it
        ' selects the first set, which enables the grid through SelectedIndexChanged.
        If (Not GRD_ConstraintParams.Enabled) And (TAB_ConstraintSets.IsSelected) Then
            If (e.X >= GRD_ConstraintParams.Left) And (e.X <= GRD_ConstraintParams.Left + GRD_ConstraintParams.Width) Then
                If (e.Y >= GRD_ConstraintParams.Top) And (e.Y <= GRD_ConstraintParams.Top + GRD_ConstraintParams.Height) Then
                    If LST_ConstraintDataSets.AFTList.Count = 0 Then
                        MyResponse = ShowMessage("You must first create a design " &
                                                 "requirement. Do you want to " &
                                                 "create one now?",
                                                 MessageBoxButtons.YesNo,
                                                 MessageBoxIcon.Exclamation,
                                                 Me,
                                                 -1,
                                                 MessageBoxDefaultButton.Button1,
                                                 Nothing)
                        If MyResponse = DialogResult.Yes Then
                            BTN_CreateConstraintSet_Click(BTN_CreateConstraintSet, New EventArgs)
                        End If
                    Else
                        LST_ConstraintDataSets.SelectedIndex = 0
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the Value column is validated. An empty entry is allowed and leaves the row without a
    ''' value, and UpdatePreviousConstraintSet then drops that row. Double.TryParse uses the current
    ''' culture, so "1.5e3" passes and "abc" is rejected.
    ''' </summary>
    Private Sub GRD_ConstraintParams_ValidateEdit(ByVal sender As System.Object,
                                                  ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ConstraintParams.ValidateEdit
        Dim ErrorMessage As String

        Try
            With GRD_ConstraintParams
                If e.Col = 2 AndAlso Not String.IsNullOrEmpty(.EditText) Then
                    If Not Double.TryParse(.EditText, New Double) Then
                        ErrorMessage = "Only real numbers allowed in this field."
                        Call ShowMessage(ErrorMessage,
                                         MessageBoxButtons.OK,
                                         MessageBoxIcon.Exclamation,
                                         Me,
                                         -1,
                                         MessageBoxDefaultButton.Button1,
                                         Nothing)
                        e.Cancel = True
                    End If
                End If
            End With
        Catch Except As Exception
            Call ShowMessage(Except,
                             Me,
                             "")
        End Try
    End Sub

    Private Sub OPT_ShowConstraintParams_All_Click(ByVal sender As Object,
                                                   ByVal e As System.EventArgs) Handles OPT_ShowConstraintParams_All.Click
        Dim I As Long

        With GRD_ConstraintParams
            For I = 1 To .Rows - 1
                .RowHidden(I) = False
            Next I
        End With
    End Sub

    Private Sub OPT_ShowConstraintParams_Selected_Click(ByVal sender As Object,
                                                       ByVal e As System.EventArgs) Handles OPT_ShowConstraintParams_Selected.Click
        Dim I As Long

        With GRD_ConstraintParams
            ' Hide all rows that are unassigned.
            For I = 1 To (.Rows - 1)
                ' A row counts as unassigned only when both Value and Units are empty. A row with
                ' just one of them filled stays visible.
                If (.TextMatrix(I, 2) = "") And (.TextMatrix(I, 3) = "") Then
                    .RowHidden(I) = True
                Else
                    .RowHidden(I) = False
                End If
            Next I
        End With
    End Sub

    Private Sub PIC_ButtonImageConstraint_Click(ByVal sender As System.Object,
                                                ByVal e As System.EventArgs)
        ' Call parent.
        Call BTN_EditConstraintSet_Click(BTN_EditConstraintSet, New EventArgs)
    End Sub

    ''' <summary>
    ''' The previous set is written back from the grid before mvarCurrentConstraintSet moves to the
    ''' new selection. Reversing these steps would copy the old grid contents into the newly
    ''' selected set.
    ''' </summary>
    Private Sub LST_ConstraintDataSets_SelectedIndexChanged(ByVal sender As System.Object,
                                                            ByVal e As System.EventArgs) Handles LST_ConstraintDataSets.SelectedIndexChanged
        With LST_ConstraintDataSets
            ' Read current information nothing has been saved to the constraint object.
            If mvarCurrentConstraintSet > 0 Then Call UpdatePreviousConstraintSet()

            If .SelectedIndex < 0 Then
                Call EnableGrid(GRD_ConstraintParams, False, False)
                Call EnableOptions(OPT_ShowConstraintParams_All, False)
                Call EnableOptions(OPT_ShowConstraintParams_Selected, False)
                mvarCurrentConstraintSet = 0
                Call LoadContraintSetInfo()
            Else
                Call EnableGrid(GRD_ConstraintParams, True, False)

                ' Load current constraint set information into grid.
                mvarCurrentConstraintSet = .AFTListSelectedValue
                Call LoadContraintSetInfo()

                ' Enable options.
                OPT_ShowConstraintParams_All.Enabled = True
                OPT_ShowConstraintParams_Selected.Enabled = True
                OPT_ShowConstraintParams_All.Checked = False
                OPT_ShowConstraintParams_Selected.Checked = False

                ' Set option flags. Show all options as being defaulted.
                If mvarCurrentConstraintSet > 0 Then
                    If Constraints.ConstraintSet(mvarCurrentConstraintSet).NumConstraintParams > 0 Then
                        OPT_ShowConstraintParams_Selected.Checked = True
                    Else
                        OPT_ShowConstraintParams_All.Checked = True
                    End If
                Else
                    OPT_ShowConstraintParams_All.Checked = True
                End If

                ' Hide unchecked rows from grid.
                Call HideGridUncheckedRows(GRD_ConstraintParams,
                                           0,
                                           OPT_ShowConstraintParams_Selected.Checked)
            End If
        End With
    End Sub

    Private Sub GRD_ConstraintParams_MouseWheel(ByVal sender As System.Object,
                                                ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_ConstraintParams.MouseWheel
        ' Delta gets the amount the wheel moved.
        ' A positive number means it moved up,
        ' A negative number means it moved down.
        With GRD_ConstraintParams
            ' Each wheel event scrolls 5 rows, whatever the size of Delta.
            If (e.Delta > 0) And (.TopRow >= 1) Then
                ' Wheel moved up.
                .TopRow = .TopRow - 5
            ElseIf (e.Delta < 0) And (.BottomRow < .Rows - 1) Then
                ' Wheel moved down.
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

End Class
