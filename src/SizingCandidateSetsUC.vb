' Implements a user control with two linked grids: GRD_CandidateSets lists the project's candidate
' pipe size sets, held in the shared 1-based PipeSizeRange array with
' NumberOfProjectPipeSizeRanges entries, and GRD_SetApplication lets the user give each common
' size group or ungrouped pipe one set, or No Set, through radio-style cells. Adding, editing,
' loading and deleting a set change PipeSizeRange and then call SetupCandidateSetGrid followed by
' SetupCandidateSetApplicationGrid, because row data, column data and menu item tags all hold set
' indices; a rename patches names in place instead. Assignments pass through
' ShowRowSetAssignmentImages, which writes set names into PipeObj.PipeSizeRangeName and, outside a
' grid rebuild, replaces each pipe's cost DB list with the set's list. Mouse events store the
' hovered cell and pointer position in fields that the Click, DoubleClick and MouseUp handlers
' later read, and the RowSelected list must hold one entry per row of GRD_SetApplication.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls


Partial Friend Class SizingCandidateSetsUC

    ''' <summary>
    ''' Chooses how ShowRowSetAssignmentImages reads the row: byGroup treats RowData as a workspace
    ''' group index and writes every pipe in that group, byIndividualPipe treats RowData as a
    ''' negated pipe index and writes that pipe plus its dependent design-case pipes.
    ''' </summary>
    Private Enum setAssignmentType
        byGroup
        byIndividualPipe
    End Enum
    ''' <summary>
    ''' Tells ShowLockNearMouse which grid to parent the lock icon to and which stored mouse
    ''' position (the _Create or _Apply pair) to place it at.
    ''' </summary>
    Private Enum gridTypeEnum
        Create
        Apply
    End Enum
    ''' <summary>
    ''' Column indexes of GRD_CandidateSets; grdColSetMax aliases the last column, so Cols =
    ''' grdColSetMax + 1 gives three columns, 0 to 2.
    ''' </summary>
    Private Enum grdSetsCol
        grdColSetName
        grdColSetMaterial
        grdColSetType
        grdColSetMax = grdColSetType
    End Enum
    ''' <summary>
    ''' Column layout of GRD_SetApplication: pipe or group names in column 0, the No Set choice in
    ''' column 1, and set columns from 2, so set number cw sits in column cw + 1 (set 1 in column 2,
    ''' set 3 in column 4).
    ''' </summary>
    Private Enum grdApplySetCol
        grdColPipes
        grdColNotAssigned
        grdColSetNameStart
        grdColSetMax = grdColSetNameStart  '(have to update if applysets has fixed number of cols)
    End Enum
    ''' <summary>
    ''' Numbering starts at 1, so ActionRename is 2, ActionSave 3, ActionSaveAll 4 and ActionLoad 5.
    ''' </summary>
    Private Enum ActionEnum
        ActionDelete = 1
        ActionRename
        ActionSave
        ActionSaveAll
        ActionLoad
    End Enum

    '******************** Candidate Set Data ***********************************************
    Private Loaded As Boolean = False
    ''' <summary>
    ''' Index into PipeSizeRange, with -1 meaning no set; it is reused as scratch while the apply
    ''' grid is built and as the set handed to PipeSizeSelectionForm by the new and edit handlers.
    ''' </summary>
    Private CurrentCandidateSetIndex As Integer = -1
    ''' <summary>
    ''' One flag per row of GRD_SetApplication, indexed by grid row; the grid's own selection is not
    ''' used, and selection is shown only by the colors UpdateSelectedRowColors paints. It is
    ''' emptied and refilled with False on every rebuild of the apply grid.
    ''' </summary>
    Private RowSelected As New List(Of Boolean)
    ''' <summary>
    ''' Anchor row for shift-click range selection; plain and Ctrl clicks move it, a shift click
    ''' does not.
    ''' </summary>
    Private PreviousRowSelected As Integer = 0
    ''' <summary>
    ''' Set on a right-button MouseDown over GRD_SetApplication and cleared on every MouseUp; the
    ''' Click handler reads it to show the header menu or to skip selection and assignment.
    ''' </summary>
    Private RightMouseClick As Boolean = False
    ''' <summary>
    ''' Row and column under the mouse in GRD_CandidateSets, updated by MouseEnterCell, since the
    ''' Click, DoubleClick and MouseUp events do not carry a cell.
    ''' </summary>
    Private MouseRow_Create As Integer = 0
    Private MouseCol_Create As Integer = 0
    ''' <summary>
    ''' Same hovered-cell tracking for GRD_SetApplication.
    ''' </summary>
    Private MouseRow_Apply As Integer = 0
    Private MouseCol_Apply As Integer = 0
    ''' <summary>
    ''' Set while SetupCandidateSetApplicationGrid fills the grid, so pipe cost DBs are left alone.
    ''' </summary>
    Private ApplyGridBuilding As Boolean = False
    ''' <summary>
    ''' Pixel bounds of the hovered apply-grid cell, read in MouseEnterCell only to compute
    ''' MouseMenuX and MouseMenuY.
    ''' </summary>
    Private CellLeft As Integer
    Private CellWidth As Integer
    Private CellHeight As Integer
    Private CellTop As Integer
    ''' <summary>
    ''' Center of the hovered apply-grid cell, where the group pipe list tooltip is shown on a right
    ''' click.
    ''' </summary>
    Private MouseMenuX As Integer
    Private MouseMenuY As Integer
    ''' <summary>
    ''' True while the panel expand and contract handlers move the splitter, so SplitterMoved does
    ''' not record those programmatic positions as the user's choice.
    ''' </summary>
    Private pnlClickFlag As Boolean = False
    ''' <summary>
    ''' Last splitter position set by the user, restored when PNL_AssignSets is expanded again.
    ''' </summary>
    Private previousSplitLoc As Integer

    ''' <summary>
    ''' Read once from the sizing preferences at load; when False, SetupCandidateSetGrid hides the
    ''' Discrete/Continuous column.
    ''' </summary>
    Private ShowContinuousColumn As Boolean
    ''' <summary>
    ''' Countdown for the fading lock icon; each timer tick uses LockShowDelay / LockDelayMax as the
    ''' opacity fraction, so 20 gives alpha 255, 10 gives 127 and 1 gives 12, and the icon is hidden
    ''' when it reaches 0.
    ''' </summary>
    Private LockShowDelay As Integer = 20
    Private LockDelayMax As Integer = 20
    ''' <summary>
    ''' These pairs are the MouseDown positions shifted 7 pixels right and 7 up; ShowLockNearMouse
    ''' places the lock icon there and the apply grid's Click handler tests them with
    ''' GridClickedInValidRegion.
    ''' </summary>
    Private MouseX_Create As Integer = 0 ' mouse position when the event was triggered
    Private MouseY_Create As Integer = 0 ' mouse position when the event was triggered
    Private MouseX_Apply As Integer = 0  ' mouse position when the event was triggered
    Private MouseY_Apply As Integer = 0  ' mouse position when the event was triggered


    ''' <summary>
    ''' Removes the set at LocalCandidateSetIndex. If any pipe uses it by name, the user confirms
    ''' through InfoForm and those pipes are reset to "None"; an unused set is removed without a
    ''' prompt. Removal moves the last set into the freed slot and shrinks the array, so the former
    ''' last set changes index (with 4 sets, deleting 2 puts set 4 into slot 2 and leaves 3). Pipes
    ''' refer to sets by name, so only the grids need rebuilding, which is done at the end.
    ''' </summary>
    Private Sub DeletePipeSizeRangeDataSet(ByRef LocalCandidateSetIndex As Integer)
        '*******************************************************************************************
        '*******************************************************************************************
        '** Subroutine:       DeletePipeSizeRangeDataSet
        '**
        '** Description:      Deletes a pipe size range data set
        '**
        '**
        '** Arguments:        LocalCandidateSetIndex: the index in PipeSizeRange of the selected item
        '**
        '*******************************************************************************************
        '*******************************************************************************************
        If EXE_Mode Then On Error Resume Next

        Dim CSName As String
        Dim CSNameArray() As String
        Dim CSIndex As Long
        Dim cw As Long
        Dim outMaterial As String
        Dim PipeCount As Integer = 0
        Dim PipeDefined As Integer

        'Determine if there are pipes using the selected range material
        'if there are ask if it is ok to proceed and remove the material definition from the pipes that use it
        CSName = PipeSizeRange(LocalCandidateSetIndex).Name  'name of the currently selected set
        outMaterial = ""
        ' Collects the display names of every pipe whose PipeSizeRangeName matches; CSNameArray is
        ' used from index 1, growing by one per hit, and PipeCount is its length.
        For cw = 1 To MaxPipeIndex
            If PipeObj(CInt(cw)).PipeSizeRangeName = CSName Then
                PipeCount = PipeCount + 1
                ReDim Preserve CSNameArray(PipeCount)
                CSNameArray(PipeCount) = PipeObj(CInt(cw)).NumberAndName(True, 1, False)
            End If
        Next cw

        ' The confirmation dialog and the reset of pipes happen only inside this block; cancelling
        ' it leaves both the pipes and PipeSizeRange unchanged.
        If PipeCount > 0 Then
            Dim frm As New InfoForm
            Dim writeline As String
            Dim returnValue As DialogResult

            With frm
                If .HelpTopic = Nothing Then .HelpTopic = 2515
                .Text = "Delete Common Size Group"
                .LBL_Header.Text = "Common Size Group Info:"
                .LBL_Question.Text = "Are you sure you want to delete the common size group: " & CSName & "?"
                If PipeCount > 0 Then
                    With .LST_Info
                        If PipeCount = 1 Then
                            writeline = "This common size group is being used by 1 pipe."
                        Else
                            writeline = "This common size broup is being used by " & CStr(PipeCount) & " pipes."
                        End If
                        .AFTListAdd(writeline)
                        .AFTListAdd("If you delete this common size group, the pipes listed below will lose their size group data.")
                        .AFTListAdd("")
                    End With
                    ' Shows the collected pipe names under the info lines with OK and Cancel
                    ' buttons.
                    .ShowOKCancelWithArray(CSNameArray, PipeCount, False, False)
                Else
                    .ShowOKCancel()
                End If

                returnValue = .ShowDialog(Me)
                ' If cancel is selected from the message form
                If returnValue = Windows.Forms.DialogResult.Cancel Then
                    ' Returning here skips the removal below, so a cancelled delete changes
                    ' nothing and the caller can detect it by an unchanged set count.
                    Exit Sub
                End If

                FORMSizingPanel.SetModelSaveFlag()

                'Now loop thru pipes and put 'None' in the pipe size data for this pipe
                'Currently need to account for the situation where 2 groups (One discrete and the other continuous) are using the same material
                For cw = 1 To MaxPipeIndex
                    ' "None" is the same name ShowRowSetAssignmentImages writes for the No Set
                    ' choice, so these pipes reappear with No Set checked after the rebuild;
                    ' IsPipeDefined is re-evaluated once the name is cleared.
                    If PipeObj(CInt(cw)).PipeSizeRangeName = CSName Then
                        PipeObj(CInt(cw)).PipeSizeRangeName = "None"
                        PipeDefined = CInt(PipeObj(CInt(cw)).IsPipeDefined(True))
                    End If
                Next cw
            End With
        End If

        '*** Free the material data ***
        CSIndex = LocalCandidateSetIndex
        ' Copying the last entry over the deleted one keeps the array dense; when the deleted set
        ' is itself the last one, it is copied onto itself and then dropped by the shrink.
        PipeSizeRange(CInt(CSIndex)) = PipeSizeRange(NumberOfProjectPipeSizeRanges)
        NumberOfProjectPipeSizeRanges = NumberOfProjectPipeSizeRanges - 1

        ' With no sets left the array is erased to Nothing, which BTN_NewSet_Click checks before
        ' searching for a free default name.
        If NumberOfProjectPipeSizeRanges > 0 Then
            ReDim Preserve PipeSizeRange(NumberOfProjectPipeSizeRanges)
        Else
            Erase PipeSizeRange
        End If

        ' Both grids and the mCandSetList menu store set indices, which the move above has
        ' changed, so all are rebuilt.
        SetupCandidateSetGrid()
        SetupCandidateSetApplicationGrid()

    End Sub

    ''' <summary>
    ''' Loads sets from a file chosen by the user. All errors are trapped by On Error Resume Next
    ''' and checked through Err.Number after the dialog and after the read; the file must contain a
    ''' [PIPE SIZE RANGES] heading, and ReadPipeSizeRangesFromFile does the parsing. Both grids are
    ''' rebuilt from PipeSizeRange before the file is closed.
    ''' </summary>
    Private Sub LoadPipeSizeRangeDataSet()
        On Error Resume Next
        Dim filename As String
        Dim ResistTag As Integer
        Dim HeadingNotFound As Integer
        Dim MyTitle As String = "Load Candidate Set"
        Dim MyFilter As String = "Data Files (*.dat)|*.dat|CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
        Dim MyDefaultExt As String = ".dat"
        Dim MyDefaultFileName As String = "*.dat"
        Dim ReturnValue As DialogResult
        Dim outstring As System.Text.StringBuilder

        ' The filter offers .dat, .csv and all files, with .dat as the default extension.
        ReturnValue = DisplayOpenFileDialog(MyTitle, MyFilter, MyDefaultExt, MyDefaultFileName, Me, Nothing)
        ' If cancel is selected from the dialog form
        '(No need to check for double check here)
        If ReturnValue = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' An error raised while showing the dialog is turned into a message through
        ' CMDialogErrorCheck, and nothing is read.
        If Err.Number Then
            outstring = New System.Text.StringBuilder
            outstring.AppendLine("The following error occurred while opening data file:")
            outstring.AppendLine()
            outstring.Append(" "c, 6)
            outstring.AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(outstring, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' DisplayOpenFileDialog leaves the chosen path in FORMMDI.CMDialogOpen.
        filename = FORMMDI.CMDialogOpen.FileName

        'Read thru the opt file to read the pipe section data
        ' open the file to read data
        ResistTag = newFreeFile()
        ' The file is opened for shared input on a handle from newFreeFile.
        NewFileOpen(ResistTag, filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)

        ' A nonzero HeadingNotFound means the heading is absent; the file is then closed and
        ' nothing is changed.
        NEWFindHeading(ResistTag, "[PIPE SIZE RANGES]", HeadingNotFound, False, False)
        If HeadingNotFound <> 0 Then
            ShowMessage("This is not a valid Candidate Set file.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            FileClose(ResistTag)
            Exit Sub
        End If
        ' Read errors are reported afterwards and cleared, and the grids are still rebuilt from
        ' whatever PipeSizeRange holds.
        ReadPipeSizeRangesFromFile(ResistTag, appNumbers.appNumberCurrent, 0.0F)
        If Err.Number Then
            ShowMessage("The following error occurred while reading data file:" & vbCrLf & vbCrLf & "      " & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Err.Clear()
        End If

        ' Rebuild order matters: the candidate grid also refills mCandSetList, and the apply grid
        ' takes its set columns from the same array.
        SetupCandidateSetGrid()
        SetupCandidateSetApplicationGrid()

        NewFileClose(ResistTag, Nothing, Nothing, Nothing, Nothing)

        ' The model is marked changed whenever the heading check passes, including after a
        ' reported read error.
        FORMSizingPanel.SetModelSaveFlag()

    End Sub

    ''' <summary>
    ''' Renames the set shown at grid row localrow, whose RowData holds its PipeSizeRange index. A
    ''' cancelled dialog or a blank name changes nothing; otherwise the trimmed name replaces the
    ''' set name, every pipe that referred to the old name, the grid cell, the names in the apply
    ''' grid headers and the menu item. The new name is not compared with other set names here.
    ''' </summary>
    Private Sub RenamePipeSizeRangeDataSet(ByRef localrow As Integer)
        '*******************************************************************************************
        '*******************************************************************************************
        '** Subroutine:       RenamePipeSizeRangeDataSet
        '**
        '** Description:      Renames a pipe size range data set
        '**
        '**
        '** Arguments:        localrow: the row of the set in the candidate set grid
        '**
        '*******************************************************************************************
        '*******************************************************************************************
        Dim MyForm As NameForm = New NameForm
        Dim NewName As String
        Dim OldName As String
        Dim cw As Integer
        Dim TagNum As Integer
        Dim result As DialogResult

        If EXE_Mode Then On Error Resume Next

        With MyForm
            .Text = "Rename Candidate Set"
            .LBL_Header.Text = "Candidate Set Name:"
            With .TXT_Name
                ' The current name is placed in the box fully selected, so typing replaces it.
                .Text = PipeSizeRange(CInt(GRD_CandidateSets.RowData(localrow))).Name
                .Select(0, .Text.Length)
            End With

            result = .ShowDialog(Me)
            ' Whitespace-only input is treated like Cancel.
            If result = Windows.Forms.DialogResult.Cancel Or
                String.IsNullOrWhiteSpace(.TXT_Name.Text) Then
                Exit Sub
            End If

            OldName = PipeSizeRange(CInt(GRD_CandidateSets.RowData(localrow))).Name
            ' Leading and trailing spaces are dropped, so "  Set A " is stored as "Set A".
            NewName = .TXT_Name.Text.Trim
            FORMSizingPanel.SetModelSaveFlag()
        End With

        TagNum = CInt(GRD_CandidateSets.RowData(localrow))
        ' Pipes hold the set by name rather than index, so they are renamed separately below.
        PipeSizeRange(TagNum).Name = NewName

        ' Pipes are matched on the old name, so every pipe using the set follows the rename.
        For cw = 1 To MaxPipeIndex
            If PipeObj(cw).PipeSizeRangeName = OldName Then
                PipeObj(cw).PipeSizeRangeName = NewName
            End If
        Next cw

        ' Column 0 is grdColSetName.
        GRD_CandidateSets.TextMatrix(localrow, 0) = NewName

        ' Patching the apply grid and menu in place avoids a full rebuild, which would also
        ' reapply group assignments.
        PushRenameToAssignGrid(OldName, NewName)
        PushRenameToCandSetList(OldName, NewName)
        'Wherever OldName is referenced (Apply To Pipe grid as well as the context menu)
        'change it to NewName, along with the AutoSize() if it is in a grid.
        '('No Set' is not a row here)

    End Sub

    ''' <summary>
    ''' Renames the first menu item whose text equals oldName; its Tag, the set index, stays the
    ''' same, so later assignments from the menu still reach the right set.
    ''' </summary>
    Private Sub PushRenameToCandSetList(ByVal oldName As String, ByVal newName As String)

        For Each itemCS As ToolStripItem In mCandSetList.Items
            If itemCS.Text = oldName Then
                itemCS.Text = newName
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only the two section header rows, "    Common Size Groups" and "    Not in Group", show set
    ''' names across their columns; in each, the first cell equal to oldName is replaced and its
    ''' column resized. Group and pipe rows show radio images rather than names, so they need no
    ''' change.
    ''' </summary>
    Private Sub PushRenameToAssignGrid(ByVal oldName As String, ByVal newName As String)

        Dim rw, cw As Integer
        With GRD_SetApplication
            For rw = 0 To .Rows - 1
                ' Header rows are found by their exact text, including the four leading spaces set
                ' by SetupCandidateSetApplicationGrid.
                If .TextMatrix(rw, 0) = "    Common Size Groups" Then
                    'set row in group
                    For cw = 0 To .Cols
                        If .TextMatrix(rw, cw) = oldName Then
                            .TextMatrix(rw, cw) = newName
                            .AutoSize(cw)
                            Exit For
                        End If
                    Next
                ElseIf .TextMatrix(rw, 0) = "    Not in Group" Then
                    'Set column in assignment section
                    For cw = 0 To .Cols
                        If .TextMatrix(rw, cw) = oldName Then
                            .TextMatrix(rw, cw) = newName
                            .AutoSize(cw)
                            Exit For
                        End If
                    Next
                End If
            Next rw
        End With

    End Sub

    ''' <summary>
    ''' Writes one set (Index &gt; 0) or all sets (Index = 0) to a file the user picks, with fileExt
    ''' choosing the dialog filter and default extension. The file starts with a title line and the
    ''' set data is written by SavePipeOptParameters over an index range. Errors are trapped by On
    ''' Error Resume Next and reported after the dialog, after opening and after writing.
    ''' </summary>
    Private Sub SavePipeSizeRangeDataSet(Index As Integer, fileExt As String)
        '*******************************************************************************************
        '*******************************************************************************************
        '** Subroutine:       SavePipeSizeRangeDataSet
        '**
        '** Description:      Save pipe size range data set to a name selected by user
        '**
        '**
        '** Arguments:        If index > 0 then only save that row (save by a selected name)
        '**                   If index = 0, then save all
        '**
        '*******************************************************************************************
        '*******************************************************************************************
        Dim ResistTag As Integer
        Dim highIndex As Long
        Dim lowIndex As Long
        Dim dlgFilter As String
        Dim dlgExt As String
        Dim dlgFilename As String
        Dim ReturnValue As DialogResult
        Dim outstring As System.Text.StringBuilder

        'This routine will save one or all materials
        'Not current working on more one less in the set (all or selected one)
        On Error Resume Next

        ' A "csv" extension labels the filter as CSV Files; any other extension is labeled as Data
        ' Files.
        If fileExt = "csv" Then
            dlgFilter = "CSV Files (*." & fileExt & ")|*." & fileExt & "|All Files (*.*)|*.*"
        Else
            dlgFilter = "Data Files (*." & fileExt & ")|*." & fileExt & "|All Files (*.*)|*.*"
        End If
        ' For fileExt "dat" this gives a default extension of ".dat" and a file name pattern of
        ' "*.dat".
        dlgExt = "." & fileExt
        dlgFilename = "*." & fileExt

        ' The save path is left in FORMMDI.CMDialogSave.
        ReturnValue = DisplaySaveFileDialog("Save Candidate Set", dlgFilter, dlgExt, dlgFilename, Me, Nothing, True)
        ' If cancel is selected from the dialog form
        '(No need to check for double check here)
        If ReturnValue = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' An error raised by the dialog is reported through CMDialogErrorCheck and no file is
        ' written.
        If Err.Number Then
            outstring = New System.Text.StringBuilder
            outstring.AppendLine("The following error occurred while saving data:")
            outstring.AppendLine()
            outstring.Append(" "c, 6)
            outstring.AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(outstring, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'Determine range of materials to save
        If Index > 0 Then
            ' A single set gives a range of one: Index 3 passes 3 and 3.
            highIndex = Index
            lowIndex = highIndex
        Else
            ' For all sets the range is passed as 1 and the set count, in that order, to
            ' SavePipeOptParameters.
            highIndex = 1
            lowIndex = NumberOfProjectPipeSizeRanges
        End If

        ' OpenMode.Output creates the file or overwrites an existing one.
        ResistTag = FreeFile()
        FileOpen(ResistTag, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        If Err.Number Then
            ShowMessage("The following error occurred while saving data:" & vbCrLf & vbCrLf & "      " & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' The title line is AFTAppNameVer followed by " Pipe Candidate Set".
        PrintLine(ResistTag, AFTAppNameVer & " Pipe Candidate Set")
        SavePipeOptParameters(ResistTag, highIndex, lowIndex, 0, 0)
        FileClose(ResistTag)
        ' Because errors are resumed, a failure in PrintLine, SavePipeOptParameters or FileClose
        ' surfaces here in one message.
        If Err.Number Then
            ShowMessage("The following error occurred while saving data:" & vbCrLf & vbCrLf & "      " & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    Private Sub ToolbarEnableItems()
        'Called when selecting items from toolbar or menus to make sure only valid options are available
        'Range Data section
    End Sub

    ''' <summary>
    ''' Builds the control when it loads. The candidate grid is built first because it refills
    ''' mCandSetList; the apply grid follows and sizes RowSelected, which UpdateSelectedRowColors
    ''' and LockStatusChanged index into. LockStatusChanged also scans the finished apply grid for
    ''' the "    Not in Group" row.
    ''' </summary>
    Private Sub SizingCandidateSetsUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        SetFonts(Me)

        ' Read before SetupCandidateSetGrid, which hides the Discrete/Continuous column when this
        ' is False.
        ShowContinuousColumn = COMPDATA.SizingPrefs.ShowCandSetContDiscCol

        SetupCandidateSetGrid()
        GRD_SetApplication.BringToFront()
        ' The workspace and special select buttons start disabled; the apply grid build enables
        ' them only when a "Not in Group" section with pipe rows is created.
        BTN_Select_Workspace.Enabled = False
        BTN_Select_Special.Enabled = False
        SetupCandidateSetApplicationGrid()
        mSaveSet.Image = My.Resources.tl_Common_1004_save
        mSaveAllSets.Image = My.Resources.SaveAs
        BTN_DeleteSet.Image = My.Resources.aft16_Delete
        BTN_RenameSet.Image = My.Resources.aft16_Label_Rename
        BTN_SaveSets.Image = My.Resources.tl_Common_1004_save
        BTN_LoadSets.Image = My.Resources.aft16_load2

        FRM_ButtonHolder.BackColor = SystemColors.Control
        ' Records the starting splitter position for PNL_AssignSets_PanelExpanded to restore.
        previousSplitLoc = SPL_CandidateSets.SplitPosition

        ' Error trapping applies only to the remaining steps.
        If EXE_Mode Then On Error Resume Next

        SetEnableOnMenuCommands()

        ' Paints rows from RowSelected, all False after the rebuild above, and sets the selected
        ' count label.
        UpdateSelectedRowColors()

        ' Applies the current panel lock: a locked panel disables the editing and selection
        ' buttons and clears the row selection.
        LockStatusChanged()
        FORMSizingPanel.SetNavBarLockText(OptimizationData.PanelLockStatus(2))

        BTN_AssignSet.ImageOptions.ImageToTextAlignment = ImageAlignToText.TopCenter
        BTN_AssignSet.ImageOptions.Image = My.Resources.tl_MenuEdit_1116_clear

        ' Makes the command captions of both expandable panels bold while keeping their font face
        ' and size.
        Me.PNL_AssignSets.Command.Font = New System.Drawing.Font(Me.PNL_AssignSets.Command.Font.Name, Me.PNL_AssignSets.Command.Font.Size, System.Drawing.FontStyle.Bold)
        Me.PNL_DefineSets.Command.Font = New System.Drawing.Font(Me.PNL_DefineSets.Command.Font.Name, Me.PNL_DefineSets.Command.Font.Size, System.Drawing.FontStyle.Bold)

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BTN_CreatePipeSizeRangeDataSet_Click(sender As Object, e As EventArgs)
        'Show a new dat set name and then call open DatSet Form

    End Sub

    ''' <summary>
    ''' Opens mEditSets directly under the clicked button.
    ''' </summary>
    Private Sub BTN_EditRangeSet_Click(sender As Object, e As EventArgs)
        ToolbarEnableItems()
        mEditSets.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    Private Sub BTN_SelectPipes_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub LST_PipeSizeRangeDataSets_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    '*******************************************************************************
    '*******************************************************************************
    '** Candidate Set Sub
    '*******************************************************************************
    '*******************************************************************************
    Private Sub SetupCandidateSetGrid()

        Dim cw As Integer
        Dim rw As Integer
        ' Starting at Integer.MinValue makes the first measured length win; a value still at
        ' MinValue or 0 after the loop leaves the autosized material width in place.
        Dim longestmaterial As Integer = Integer.MinValue

        ' Rebuilds GRD_CandidateSets and the mCandSetList menu from PipeSizeRange. Each set gets a
        ' bold, collapsible main row whose RowData is its 1-based index, followed by one row per
        ' discrete size with RowData -1; the header row is row 0. The menu gets one item per set
        ' tagged with its index, then a separator if any set exists, then "No Set".
        mCandSetList.Items.Clear()
        'A context strip used to push lists of candidate sets for use

        With GRD_CandidateSets
            .Visible = False
            .Clear()

            ' grdColSetMax + 1 gives three columns.
            .Cols = grdSetsCol.grdColSetMax + 1
            .Rows = 1

            .FixedCols = 1
            .FixedRows = 1
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None

            ' Always shows the cell buttons, which is how the Discrete/Continuous combo is offered
            ' on set rows.
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            rw = 0
            .RowHeight(rw) = 30
            .TextMatrix(rw, grdSetsCol.grdColSetName) = "Set Name"
            .TextMatrix(rw, grdSetsCol.grdColSetMaterial) = "Pipe Material"
            .TextMatrix(rw, grdSetsCol.grdColSetType) = "Discrete/Continuous"
            ' Bolds every header cell in row 0.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpFontBold, 0, 0, 0, .Cols - 1) = True

            For cw = 0 To grdSetsCol.grdColSetMax
                .FixedAlignment(cw) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(cw) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            Next cw

            ' Each set adds its main row and then its size rows, so rows follow set order.
            For rw = 1 To NumberOfProjectPipeSizeRanges
                'Add main row
                AddCandidateSetRowToGrid(PipeSizeRange, rw, True)

            Next rw

            ' Set rows (RowData above 0) start collapsed so only set names show. Column 1 holds
            ' the material on set rows and "size, type" text on size rows, so both count toward
            ' the longest length.
            For rw = 1 To .Rows - 1
                If .RowData(rw) > 0 Then
                    .IsCollapsed(rw) = True
                End If
                If .TextMatrix(rw, 1).Length > longestmaterial Then
                    longestmaterial = .TextMatrix(rw, 1).Length
                End If
            Next rw

            .GridLines = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridFlatHorz
            .OutlineCol = grdSetsCol.grdColSetName
            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSymbols
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None

            ' Every column is autosized first, then the material column width is overridden below.
            .AutoSizeCols(20)

            If longestmaterial <> Integer.MinValue And longestmaterial > 0 Then
                ' Width is 5 per character plus 20, so a longest text of 12 characters gives 80.
                .ColWidth(grdSetsCol.grdColSetMaterial) = longestmaterial * 5 + 20
            End If

            ' Selects the first data row when any set exists, otherwise the header row.
            If .Rows > 1 Then .Row = 1 Else .Row = 0
            .Col = 0
            .Focus()
            ' Draws borders on the header row's three columns.
            DrawCandidateSetGridLines()
            ' The column is only hidden here, never shown again, so the preference takes effect at
            ' load.
            If Not ShowContinuousColumn Then .ColHidden(grdSetsCol.grdColSetType) = True
            .Visible = True

            SetCandidateSetButtons()
        End With

        'Add a new row for a No set item and a separator
        If mCandSetList.Items.Count > 0 Then mCandSetList.Items.Add(New ToolStripSeparator())
        ' The separator just above is only added when at least one set item exists, so with no
        ' sets the menu holds only "No Set", which is always the final item.
        mCandSetList.Items.Add("No Set")

    End Sub

    ''' <summary>
    ''' Appends one set's main row and its size rows to GRD_CandidateSets and adds the set to
    ''' mCandSetList. Set data is read from PipeSizeRange at setindex. The main row becomes the
    ''' outline parent of the size rows, so collapsing it hides its sizes.
    ''' </summary>
    Private Sub AddCandidateSetRowToGrid(ByRef LocalCandidateSet() As PipeSizeRangeData, setindex As Integer, AddNewRow As Boolean)
        'Adds a candidate set row and the associated sizes to the CandidateSetGrid
        Dim rw As Integer
        Dim cw As Integer
        Dim firstsubline As Boolean
        With GRD_CandidateSets
            ' A subtotal row at outline level 0 is what the grid's outline bar collapses and
            ' expands.
            If AddNewRow Then
                .AddItem("")
                rw = .Rows - 1
                .IsSubtotal(rw) = True
                .RowOutlineLevel(rw) = 0
            End If
            .TextMatrix(rw, grdSetsCol.grdColSetName) = PipeSizeRange(setindex).Name
            ' This RowData is the set index that rename, edit, delete, the combo close-up and
            ' GetSelectedSetIndex read back.
            .RowData(rw) = setindex
            .TextMatrix(rw, grdSetsCol.grdColSetMaterial) = PipeSizeRange(setindex).Material
            ' The menu item Tag carries the set index that mCSGPipeList_ItemClicked passes on when
            ' assigning this set.
            mCandSetList.Items.Add(PipeSizeRange(setindex).Name)
            mCandSetList.Items(mCandSetList.Items.Count - 1).Tag = setindex
            ' Starts the new row unhighlighted.
            SetCandidateSetRowSelectedColor(False, rw)

            ' A variation other than these two leaves the type cell empty.
            Select Case PipeSizeRange(setindex).DiameterVariation
                Case DiameterVariationEnum.DiameterVariationDiscrete
                    .TextMatrix(rw, grdSetsCol.grdColSetType) = "Discrete"
                Case DiameterVariationEnum.DiameterVariationContinuous
                    .TextMatrix(rw, grdSetsCol.grdColSetType) = "Continuous"
            End Select

            'Now add the alternative diamter that have been selected for this range set
            firstsubline = True
            ' One child row per discrete size; a set with zero sizes gets no child rows. RowData
            ' -1 marks these rows as not selectable in the MouseUp handler.
            For cw = 1 To PipeSizeRange(setindex).NumDiscreteSizes
                .AddItem("")
                rw = rw + 1
                .IsSubtotal(rw) = False
                .RowOutlineLevel(rw) = 1
                .RowData(rw) = -1
                ' Only the first size row carries the right-aligned "Sizes in Set:" label; later
                ' ones leave column 0 blank.
                If firstsubline Then
                    .TextMatrix(rw, grdSetsCol.grdColSetName) = "Sizes in Set:"
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, rw, grdSetsCol.grdColSetName) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
                    firstsubline = False
                End If
                ' Shows each size as "MSize, MType".
                .TextMatrix(rw, grdSetsCol.grdColSetMaterial) = PipeSizeRange(setindex).DiscreteSizeList(cw).MSize + ", " +
                                                                PipeSizeRange(setindex).DiscreteSizeList(cw).MType
            Next cw

        End With

    End Sub

    '*******************************************************************************
    '*******************************************************************************
    '** Candidate Set Application Sub
    '*******************************************************************************
    '*******************************************************************************
    Private Sub SetupCandidateSetApplicationGrid()

        ' Rebuilds GRD_SetApplication with row 0 as the header, column 1 as No Set (ColData -1)
        ' and one column per set (ColData = set index). Rows come in sections whose header rows
        ' have RowData 0: common size group rows (RowData = group index) and, when needed,
        ' ungrouped pipe rows (RowData = -pipe index). ShowRowSetAssignmentImages checks the
        ' column whose ColData matches each row's set. The pciOrdered list maps pipe Number to
        ' pipe index and sorts by Number, so its Values give pipe indices in pipe-number order:
        ' numbers 30 and 10 at indices 1 and 2 yield 2 then 1.
        Dim pciOrdered As New SortedList(Of Integer, Integer)
        Dim cw As Integer
        Dim rw As Integer
        Dim iw As Integer
        Dim commonsizegroupcount As Integer
        Dim groupindex As Integer
        Dim pipeindex As Integer
        ' Indexed by pipe index (1 to MaxPipeIndex); a True entry means the pipe is covered by a
        ' group or excluded, and so gets no row of its own.
        Dim CSGPipeList(MaxPipeIndex) As Boolean

        Dim pipeslabeled As Boolean

        ' While True, ShowRowSetAssignmentImages writes set names to pipes but leaves their cost
        ' DB lists alone.
        ApplyGridBuilding = True

        'Dimension a list that tracks if a pipe has been added
        'flip to true when added and when all added, exit procedure
        If MaxPipeIndex > 0 Then
            ' Filled only when pipes exist; the not-in-group loop below reads it by position.
            For pipecounter = 1 To MaxPipeIndex
                pciOrdered.Add(PipeObj(pipecounter).Number, pipecounter)
            Next pipecounter
        End If

        With GRD_SetApplication
            .InitRENVEVIAGrid(Me.Name, True)
            .Visible = False
            .FixedCols = 1
            .FixedRows = 1

            .Clear()
            ' Two fixed-purpose columns (names and No Set) plus one per set: 3 sets give 5
            ' columns.
            .Cols = 2 + NumberOfProjectPipeSizeRanges
            .Rows = 1
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            ' Only fixed cells merge, which lets the header text span its columns.
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeFixedOnly

            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never

            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpFontBold, 0, 0, 0, .Cols - 1) = True

            ' rw is still 0 here, so this centers and bolds every header cell.
            For cw = 0 To 2 + NumberOfProjectPipeSizeRanges - 1
                Call SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, rw, cw)
                Call SetGridCellBold(GRD_SetApplication, True, rw, cw)
            Next

            'Main header line
            rw = 0
            ' Row 0 is taller, and MergeRow lets the identical "Candidate Sets" texts merge into
            ' one header.
            .RowHeight(rw) = 30
            .TextMatrix(rw, 0) = "Pipes"
            .MergeRow(0) = True

            'Now add the candidate sets
            Dim border As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, 1, 0, 2 + NumberOfProjectPipeSizeRanges - 1)
            border.Data = "Candidate Sets"
            .DrawLeftBorder(0, 1, 3)

            'Setup rows
            commonsizegroupcount = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

            '***** Common Size Group Section *****

            If commonsizegroupcount > 0 Then
                ' Section header: RowData 0 means not selectable, bold in column 0 and collapsible
                ' by double-click.
                .AddItem("")
                rw = rw + 1
                .TextMatrix(rw, 0) = "    Common Size Groups"
                Call SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, rw, 0)
                .RowData(rw) = 0
                .TextMatrix(rw, 1) = "No Set"
                ' ColData -1 on column 1 makes the No Set column match a CandidateSetIndex of -1.
                .ColData(1) = -1

                Call SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, rw, 1)
                .DrawLeftBorder(rw, 1, 3)
                .DrawLeftBorder(rw, 2, 1)     '1 = dark black 3 = dark gray; (last digit = length of the drawed line)
                .IsSubtotal(rw) = True
                .RowOutlineLevel(rw) = 0

                'Add the set names
                For cw = 1 To NumberOfProjectPipeSizeRanges
                    ' iw = cw + 1, so set 1 lands in column 2.
                    iw = 2 + cw - 1
                    .TextMatrix(rw, iw) = PipeSizeRange(cw).Name
                    .ColData(iw) = cw
                    Call SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, rw, iw)
                Next cw

                ' The group section header uses a lighter shade of the common size group color.
                Call SetGridCellColor(GRD_SetApplication, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)), rw, 0, rw, .Cols - 1)
                Call SetGridFixedBackColor(GRD_SetApplication, ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)), rw, 0)

                'Now setup list of groups
                For groupindex = 1 To COMPDATA.WkspGroups.NumGroups
                    ' Only common size groups get rows; groups of other types are skipped.
                    If COMPDATA.WkspGroups(groupindex).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                        .AddItem("")
                        rw = rw + 1
                        .TextMatrix(rw, 0) = "  " + COMPDATA.WkspGroups(groupindex).GroupName
                        Call SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, rw, 0)
                        .DrawLeftBorder(rw, 1, 3)
                        .DrawLeftBorder(rw, 2, 1)     '1 = dark black 3 = dark gray; (last digit = length of the drawed line)
                        .IsSubtotal(rw) = True
                        .RowOutlineLevel(rw) = 1

                        ' Group rows store the WkspGroups index, which the click, tooltip and
                        ' assignment code read back.
                        .RowData(rw) = groupindex

                        'If the group assignment is the same for all add the image
                        'Else add nothing
                        If COMPDATA.WkspGroups(groupindex).NumPipes = 0 Then
                            ' An empty group shows No Set.
                            CurrentCandidateSetIndex = -1
                        Else
                            ' Only the group's first pipe is consulted: its set name is matched
                            ' against the set names in order, and no match leaves -1.
                            pipeindex = COMPDATA.WkspGroups(groupindex).PipeIndex(1)
                            CurrentCandidateSetIndex = -1
                            For cw = 1 To NumberOfProjectPipeSizeRanges
                                If PipeObj(pipeindex).PipeSizeRangeName = PipeSizeRange(cw).Name Then
                                    CurrentCandidateSetIndex = cw
                                    Exit For
                                End If
                            Next cw
                        End If

                        ' Besides checking the matching column, this writes that set's name, or
                        ' "None", onto every pipe in the group, so all pipes in a group end up
                        ' with the first pipe's set; cost DBs are untouched because
                        ' ApplyGridBuilding is True.
                        Call ShowRowSetAssignmentImages(setAssignmentType.byGroup, CurrentCandidateSetIndex, rw)

                        'Mark all the pipes that have been found
                        For pipecounter = 1 To COMPDATA.WkspGroups(groupindex).NumPipes
                            ' Grouped pipes are marked so they get no row in the Not in Group
                            ' section.
                            CSGPipeList(COMPDATA.WkspGroups(groupindex).PipeIndex(pipecounter)) = True
                        Next pipecounter
                    End If
                Next groupindex

            Else
                ' With no common size groups, the set columns still need their ColData so pipe
                ' rows can match them; rw is 0, so the alignment calls touch the header row.
                .ColData(1) = -1
                Call SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, rw, 1)

                For cw = 1 To NumberOfProjectPipeSizeRanges
                    iw = 2 + cw - 1
                    .ColData(iw) = cw
                    Call SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, rw, iw)
                Next cw
            End If

            '** Now determine if Need Not In Group Section
            For pipeindex = 1 To MaxPipeIndex
                ' Pipes whose OptimizeFlag is anything other than 5 are marked covered and get no
                ' row.
                If PipeObj(pipeindex).OptimizeFlag <> 5 Then
                    CSGPipeList(pipeindex) = True
                End If
            Next pipeindex

            ' After the loop above every uncovered pipe has OptimizeFlag 5, so this only detects
            ' whether any such pipe exists outside the groups.
            pipeslabeled = False
            For pipeindex = 1 To MaxPipeIndex
                If Not CSGPipeList(pipeindex) Then
                    If PipeObj(pipeindex).OptimizeFlag <> 1 Then pipeslabeled = True : Exit For
                End If
            Next pipeindex

            'We have adjusted all the grids (Material and Candidate) to ordering by pipe number (see SVN TFS item 337)
            '* Now add any pipe not found in a group discrete set
            If pipeslabeled Then
                ' The workspace and special select buttons only make sense when pipe rows exist.
                BTN_Select_Workspace.Enabled = True
                BTN_Select_Special.Enabled = True

                ' Second section header, with the same RowData 0 and No Set text as the group
                ' header.
                .AddItem("")
                rw = rw + 1
                .TextMatrix(rw, 0) = "    Not in Group"
                .RowData(rw) = 0
                .TextMatrix(rw, 1) = "No Set"
                Call SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, rw, 1)
                .DrawLeftBorder(rw, 1, 3)
                .DrawLeftBorder(rw, 2, 1)     '1 = dark black 3 = dark gray; (last digit = length of the drawed line)
                .IsSubtotal(rw) = True
                .RowOutlineLevel(rw) = 0

                'Add the set names
                For cw = 1 To NumberOfProjectPipeSizeRanges
                    iw = 2 + cw - 1
                    .TextMatrix(rw, iw) = PipeSizeRange(cw).Name
                    Call SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, rw, iw)
                Next cw

                Call SetGridCellColor(GRD_SetApplication, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup), rw, 0, rw, .Cols - 1)
                Call SetGridFixedBackColor(GRD_SetApplication, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup), rw, 0)

                'Now setup list of not in group pipes
                For pipecounter = 1 To MaxPipeIndex
                    ' SortedList.Values is zero-based, hence pipecounter - 1; the rows therefore
                    ' follow pipe-number order, not pipe index order.
                    pipeindex = pciOrdered.Values(pipecounter - 1)
                    ' Marking the pipe here ensures it gets a single row.
                    If Not CSGPipeList(pipeindex) And PipeObj(pipeindex).OptimizeFlag <> 1 Then
                        CSGPipeList(pipeindex) = True
                        .AddItem("")
                        rw = rw + 1
                        .IsSubtotal(rw) = True
                        .RowOutlineLevel(rw) = 1
                        'set the value for the row
                        .TextMatrix(rw, 0) = "  " & PipeObj(pipeindex).NumberAndName(True, 1, True)
                        .DrawLeftBorder(rw, 1, 3)
                        .DrawLeftBorder(rw, 2, 1)     '1 = dark black 3 = dark gray; (last digit = length of the drawed line)
                        ' Negating the index tells pipe rows apart from group rows; pipe index 7
                        ' is stored as -7 and recovered with Math.Abs or by negating it again.
                        .RowData(rw) = -1 * pipeindex

                        ' A pipe whose set name matches no set, such as "None", gets -1 and shows
                        ' No Set.
                        CurrentCandidateSetIndex = -1
                        For cw = 1 To NumberOfProjectPipeSizeRanges
                            If PipeObj(pipeindex).PipeSizeRangeName = PipeSizeRange(cw).Name Then
                                CurrentCandidateSetIndex = cw
                                Exit For
                            End If
                        Next cw
                        ' Rewrites the pipe's set name to the matched name, or "None" when nothing
                        ' matched.
                        ShowRowSetAssignmentImages(setAssignmentType.byIndividualPipe, CurrentCandidateSetIndex, rw)
                    End If
                Next pipecounter
            End If

            'show the formats for the radio buttons
            For rw = 2 To GRD_SetApplication.Rows - 1
                ' Starting at row 2 skips the header and the first section header; the radio
                ' images in every data cell are centered.
                .Row = rw
                For cw = 1 To .Cols - 1
                    .Col = cw
                    .CellPictureAlignment = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
                Next cw
            Next rw

            'size the RowSelected list so it will hold a true or false for all rows
            RowSelected.Clear()

            ' RowSelected gets one False per row, so any earlier selection is dropped on every
            ' rebuild.
            For rw = 0 To GRD_SetApplication.Rows - 1
                RowSelected.Add(False)
            Next rw

            'Set column widths
            .GridLines = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridFlatHorz
            ' Column 0 carries the outline symbols for collapsing sections.
            .OutlineCol = 0
            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSymbols
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            ' The name and No Set columns get padding 5, the set columns padding 20.
            .AutoSizeCols(0, 1, 5)

            .AutoSizeCols(2, .Cols - 1, 20)

            ' Bolds section headers and draws row borders in column 0.
            DrawSetApplicationGridLines()

            'Reset location of cursor in grid
            .Row = 0
            ' Scrolls back to the top-left corner.
            .Col = 0
            .TopRow = 0
            .LeftCol = 0

            .Focus()
            .Visible = True

        End With

        ' From here on, assignments made by clicks also replace pipe cost DBs.
        ApplyGridBuilding = False

    End Sub

    ''' <summary>
    ''' Rows whose RowData is 0, the section headers, get a bold name cell; every row from 1 gets a
    ''' bottom border on its name cell.
    ''' </summary>
    Private Sub DrawSetApplicationGridLines()
        'What about empty rows?
        Dim rw As Integer

        With GRD_SetApplication
            For rw = 1 To .Rows - 1
                If .RowData(rw) = 0 Then
                    Call SetGridCellBold(GRD_SetApplication, True, rw, 0)
                End If
                .DrawBottomBorder(rw, 0, 1)
            Next rw
        End With

    End Sub

    Private Sub DrawCandidateSetGridLines()

        Dim cw As Integer

        With GRD_CandidateSets
            ' Draws right and bottom borders on the header cells of the three candidate grid
            ' columns.
            For cw = 0 To 2
                .DrawRightBorder(0, cw, 1)
                .DrawBottomBorder(0, cw, -2)
            Next cw
        End With

    End Sub

    ''' <summary>
    ''' Repaints GRD_SetApplication from RowSelected and updates the "Selected: x of y" label.
    ''' Selected rows are painted ActiveCaption; other non-header rows are painted pink from column
    ''' 1 when No Set is checked and white otherwise; header rows keep their section colors. y
    ''' counts every row that is selected or not a header, so with 12 pipe and group rows and 3
    ''' selected the label reads "Selected: 3 of 12". RowSelected must have at least as many entries
    ''' as the grid has rows.
    ''' </summary>
    Private Sub UpdateSelectedRowColors()

        Dim selectedrows As Integer
        Dim rw As Integer

        selectedrows = 0
        With GRD_SetApplication

            For rw = 0 To GRD_SetApplication.Rows - 1
                ' A selected row takes the highlight in both the fixed cell and the whole row,
                ' overriding the No Set pink.
                If RowSelected(rw) Then
                    selectedrows = selectedrows + 1
                    Call SetGridFixedBackColor(GRD_SetApplication, System.Drawing.SystemColors.ActiveCaption, rw, 0)
                    Call SetGridCellColor(GRD_SetApplication, System.Drawing.SystemColors.ActiveCaption, rw, 0, rw, .Cols - 1)
                ElseIf Not (.RowData(rw) = 0) Then
                    selectedrows = selectedrows + 1
                    Call SetGridFixedBackColor(GRD_SetApplication, SystemColors.Control, rw, 0)
                    ' The state of the No Set cell, column 1, decides the row color.
                    Select Case GetGridRadioButtonState(GRD_SetApplication, rw, 1) 'No Set Column
                        Case C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                            Call SetGridCellColor(GRD_SetApplication, Color.LightPink, rw, 1, rw, .Cols - 1)
                        Case Else
                            Call SetGridCellColor(GRD_SetApplication, Color.White, rw, 0, rw, .Cols - 1)
                    End Select
                End If
            Next rw

            GRD_SetApplication.Refresh()

        End With
        ' GetNumRowsSelected counts the True flags independently of the loop above.
        LBL_ShowSelectedCount.Text = "Selected: " & GetNumRowsSelected() & " of " & selectedrows

    End Sub

    Private Sub ClearSelectedRows()

        ' Assigning a set needs a selection, so the assign button is turned off together with the
        ' selection.
        BTN_AssignSet.Enabled = False
        For ctr = 0 To GRD_SetApplication.Rows - 1
            RowSelected(ctr) = False
        Next

        UpdateSelectedRowColors()

    End Sub

    ''' <summary>
    ''' Counts True entries in RowSelected.
    ''' </summary>
    Private Function GetNumRowsSelected() As Integer

        Dim retval As Integer = 0

        For Each value As Boolean In RowSelected
            If value Then retval += 1
        Next

        Return retval

    End Function

    ''' <summary>
    ''' Applies CandidateSetIndex to one apply-grid row: the column whose ColData equals the index
    ''' is checked and every other column unchecked. For the checked column the set name, or "None"
    ''' for a negative index, is written to the affected pipes; when the grid is not being built and
    ''' the index is above 0, each affected pipe's cost DB list is cleared and refilled from the
    ''' set's CostDBDesc list. An index that matches no ColData checks nothing and changes no pipe.
    ''' The row is then recolored unless it is selected.
    ''' </summary>
    Private Sub ShowRowSetAssignmentImages(ByVal AssignmentType As setAssignmentType, ByRef CandidateSetIndex As Integer, ByVal CurrentRow As Integer)
        ' Description:      Looks at each column and shows or removes image from grid depending on
        '                   the assignment of candidate set in CurrentCandidateSetIndex
        '                   If byGroup then an image is placed if all pipes in the group have the same assignment

        Dim txt As String
        Dim groupcolumn As Integer
        Dim groupindex As Integer
        Dim numgroupsincsg As Integer
        Dim pipeindex As Integer
        Dim cw As Integer
        Dim testcol As Integer
        Dim numpipesforrow As Integer
        Dim Selected As Boolean
        Dim pipecounter As Integer
        Dim GroupPipeList As List(Of Integer)
        Dim icw As Integer

        numgroupsincsg = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

        With GRD_SetApplication

            Select Case AssignmentType
                Case setAssignmentType.byGroup
                    ' Group rows store the WkspGroups index in RowData.
                    groupindex = CInt(.RowData(CurrentRow))
                    numpipesforrow = COMPDATA.WkspGroups(groupindex).NumPipes
                    ' Column 1 holds ColData -1, so a No Set request checks that column.
                    For groupcolumn = 1 To .Cols - 1
                        testcol = CInt(.ColData(groupcolumn))
                        If testcol = CandidateSetIndex Then
                            ' Negative indices mean No Set; the pipes receive the name "None".
                            If CandidateSetIndex < 0 Then
                                txt = "None"
                            Else
                                txt = PipeSizeRange(CandidateSetIndex).Name
                            End If
                            ' Every pipe in the group gets the same set name.
                            For cw = 1 To numpipesforrow
                                pipeindex = COMPDATA.WkspGroups(groupindex).PipeIndex(cw)
                                PipeObj(pipeindex).PipeSizeRangeName = txt
                                'Only if we are changing a pipe to a candidate set
                                'instead of clearing it to none
                                If Not ApplyGridBuilding And CandidateSetIndex > 0 Then
                                    ' Cost DBs are left alone while the grid is being built.
                                    ' Cost DBs are replaced rather than
                                    ' merged, and only when a real set (index above 0) is
                                    ' assigned.
                                    With PipeObj(pipeindex)
                                        ' Choosing No Set keeps each pipe's existing cost DB list.
                                        .ClearAllCostDBs()
                                        For pipecounter = 1 To PipeSizeRange(CandidateSetIndex).NumCostDBsUsed
                                            .AddCostDB(PipeSizeRange(CandidateSetIndex).CostDBDesc(pipecounter))
                                        Next pipecounter
                                    End With
                                End If
                            Next cw
                            'Grid Row is left empty, to symbolize only one type assigned
                            Call SetGridRadioButtonState(GRD_SetApplication, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, CurrentRow, groupcolumn)
                        Else
                            ' All non-matching columns are unchecked, which gives the radio-button
                            ' behavior.
                            Call SetGridRadioButtonState(GRD_SetApplication, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked, CurrentRow, groupcolumn)
                        End If
                    Next groupcolumn
                Case setAssignmentType.byIndividualPipe
                    For groupcolumn = 1 To .Cols - 1
                        testcol = CInt(.ColData(groupcolumn))
                        If testcol = CandidateSetIndex Then
                            If CandidateSetIndex < 0 Then
                                txt = "None"
                            Else
                                txt = PipeSizeRange(CandidateSetIndex).Name
                            End If
                            ' Pipe rows store the negated pipe index.
                            pipeindex = CInt(Math.Abs(.RowData(CurrentRow)))
                            PipeObj(pipeindex).PipeSizeRangeName = txt
                            ' The cell is checked before the cost DBs and dependent pipes are
                            ' updated.
                            Call SetGridRadioButtonState(GRD_SetApplication, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, CurrentRow, groupcolumn)
                            ' Same cost DB rule as for group rows: replaced only for a real set
                            ' when the grid is not being built.
                            If Not ApplyGridBuilding And CandidateSetIndex > 0 Then
                                With PipeObj(pipeindex)
                                    .ClearAllCostDBs()
                                    For pipecounter = 1 To PipeSizeRange(CandidateSetIndex).NumCostDBsUsed
                                        .AddCostDB(PipeSizeRange(CandidateSetIndex).CostDBDesc(pipecounter))
                                    Next pipecounter
                                End With
                            End If
                            'If extraneous pipes exist, apply stuff to them, too.
                            GroupPipeList = GetDependentDesignCasePipeIndicesWithParentPipeTag(PipeObj(pipeindex).Number)
                            'don't need the parent pipe, already done
                            For Each icw In GroupPipeList
                                ' Dependent design-case pipes of this pipe get the same name and,
                                ' under the same rule, the same cost DB list.
                                PipeObj(icw).PipeSizeRangeName = txt
                                If Not ApplyGridBuilding And CandidateSetIndex > 0 Then
                                    With PipeObj(icw)
                                        .ClearAllCostDBs()
                                        For pipecounter = 1 To PipeSizeRange(CandidateSetIndex).NumCostDBsUsed
                                            .AddCostDB(PipeSizeRange(CandidateSetIndex).CostDBDesc(pipecounter))
                                        Next pipecounter
                                    End With
                                End If
                            Next icw
                        Else
                            Call SetGridRadioButtonState(GRD_SetApplication, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked, CurrentRow, groupcolumn)
                        End If
                    Next groupcolumn

            End Select

            ' While the grid is being rebuilt, RowSelected may still hold fewer entries than the
            ' row index, so the count is checked before reading.
            Selected = False
            If RowSelected.Count > CurrentRow Then
                If RowSelected.Item(CurrentRow) Then Selected = True
            End If
            'Should at some point change this section to include candidatesetindex
            If Not Selected Then
                ' Pink marks a row with No Set; a selected row keeps its highlight and is
                ' repainted later by UpdateSelectedRowColors.
                If CandidateSetIndex < 0 Then
                    Call SetGridCellColor(GRD_SetApplication, Color.LightPink, CurrentRow, 1, CurrentRow, .Cols - 1)
                Else
                    Call SetGridCellColor(GRD_SetApplication, System.Drawing.SystemColors.Window, CurrentRow, 1, CurrentRow, .Cols - 1)
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Only the Discrete/Continuous cell of a set row can be edited, and then only through the
    ''' combo list; a locked panel cancels every edit. Size rows in that column get no combo list.
    ''' </summary>
    Private Sub GRD_CandidateSets_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CandidateSets.BeforeEdit

        ' Index 2 of PanelLockStatus is the lock flag this control checks everywhere.
        If OptimizationData.PanelLockStatus(2) Then
            e.Cancel = True
            Return
        End If

        '** If column is set type and is continuous then set combo list to discrete, continuous others
        '** and if discrete set just to discrete

        If e.Row = 0 Or e.Col <= grdSetsCol.grdColSetMaterial Then
            'Not editable if a header row or one of the other columns besides set type
            e.Cancel = True
            ' Row 0 and columns 0 and 1 are never editable.
            Return
        End If

        With GRD_CandidateSets

            ' Set rows have RowData above 0, size rows -1.
            If .RowData(e.Row) > 0 And e.Col = grdSetsCol.grdColSetType Then
                .ComboList = "Discrete|Continuous"
            Else
                .ComboList = ""
            End If

        End With

    End Sub

    ''' <summary>
    ''' Syncs the buttons with the panel lock, and is also called from outside the control. Locking
    ''' disables every editing and selection button and clears the row selection; unlocking
    ''' re-enables the file and selection buttons, lets SetCandidateSetButtons decide the set
    ''' buttons, and turns the workspace and special buttons back on only when a "Not in Group"
    ''' section exists. BTN_AssignSet is left disabled until a selection enables it through
    ''' SetEnableOnMenuCommands.
    ''' </summary>
    Friend Sub LockStatusChanged()
        'Procedure will mimick panel changes based on lock status
        If OptimizationData.PanelLockStatus(2) Then
            BTN_NewSet.Enabled = False
            BTN_EditSet.Enabled = False
            BTN_RenameSet.Enabled = False
            BTN_DeleteSet.Enabled = False
            BTN_SaveSets.Enabled = False
            BTN_LoadSets.Enabled = False
            ' Relies on RowSelected already being sized to the apply grid.
            ClearSelectedRows()
            BTN_Select_All.Enabled = False
            BTN_Select_None.Enabled = False
            BTN_Select_Invert.Enabled = False
            BTN_Select_Workspace.Enabled = False
            BTN_Select_Special.Enabled = False

            BTN_AssignSet.Enabled = False

        Else
            BTN_NewSet.Enabled = True
            BTN_SaveSets.Enabled = True
            BTN_LoadSets.Enabled = True
            ' Rename, edit and delete stay enabled only while a set row is selected.
            SetCandidateSetButtons()
            BTN_Select_All.Enabled = True
            BTN_Select_None.Enabled = True
            BTN_Select_Invert.Enabled = True
            ' Looks for the section header by its exact text, four leading spaces included.
            For cw = 0 To GRD_SetApplication.Rows - 1
                If GRD_SetApplication.TextMatrix(cw, 0) = "    Not in Group" Then

                    BTN_Select_Workspace.Enabled = True
                    BTN_Select_Special.Enabled = True

                End If
            Next

        End If


    End Sub
    ''' <summary>
    ''' Shows the lock icon at the last stored mouse position inside the chosen grid and starts the
    ''' fade timer. The icon is made a child control of that grid so the grid-relative mouse
    ''' coordinates can be used directly. The countdown restarts at 20 on every call.
    ''' </summary>
    Private Sub ShowLockNearMouse(grid As gridTypeEnum)
        LockShowDelay = 20
        Me.PIC_LockMouseIcon.Image = My.Resources.Sizing_16x16_Locked
        ' Create uses the candidate grid and its stored position; Apply uses the apply grid and
        ' its position.
        If grid = gridTypeEnum.Create Then
            GRD_CandidateSets.Controls.Add(Me.PIC_LockMouseIcon)
            Me.PIC_LockMouseIcon.Location = New System.Drawing.Point(MouseX_Create, MouseY_Create)
        ElseIf grid = gridTypeEnum.Apply Then
            GRD_SetApplication.Controls.Add(Me.PIC_LockMouseIcon)
            Me.PIC_LockMouseIcon.Location = New System.Drawing.Point(MouseX_Apply, MouseY_Apply)
        End If
        ' The timer then fades the icon out over 20 ticks.
        Me.PIC_LockMouseIcon.Visible = True
        TIM_ShowLock.Start()
    End Sub
    Private Sub HideLockNearMouse()
        Me.PIC_LockMouseIcon.Visible = False
    End Sub
    ''' <summary>
    ''' Each tick replaces the icon with a copy of the lock bitmap at alpha floor(LockShowDelay /
    ''' LockDelayMax * 255) and then counts down; the first tick draws alpha 255, the tick at 10
    ''' draws 127 and the tick at 1 draws 12, after which the count reaches 0 and the icon is
    ''' hidden.
    ''' </summary>
    Private Sub timer_tick() Handles TIM_ShowLock.Tick
        Dim oldImage As Image = Me.PIC_LockMouseIcon.Image
        Me.PIC_LockMouseIcon.Image = GetTranslucentImageFromBitmap(My.Resources.Sizing_16x16_Locked, CInt(Math.Floor(LockShowDelay / LockDelayMax * 255)))
        ' The image being replaced is disposed, so each tick releases the previous translucent
        ' copy.
        If oldImage IsNot Nothing Then oldImage.Dispose()
        LockShowDelay = LockShowDelay - 1
        ' The timer stops itself at 0; a new ShowLockNearMouse resets the countdown and restarts
        ' it.
        If LockShowDelay = 0 Then
            TIM_ShowLock.Stop()
            HideLockNearMouse()
        End If

    End Sub

End Class

'*** All section related to the group pipe set apply grid ***
Partial Friend Class SizingCandidateSetsUC

    ''' <summary>
    ''' Stores the chosen variation on the set whose index is in the edited row's RowData; only set
    ''' rows get the combo list, so RowData is a valid index here. Text other than "Discrete" or
    ''' "Continuous" leaves the set unchanged, and the model is marked changed either way.
    ''' </summary>
    Private Sub GRD_CandidateSets_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CandidateSets.ComboCloseUp
        'When the continuous/descrete box is activated apply value to grid

        Dim cgsindex As Integer

        cgsindex = CInt(GRD_CandidateSets.RowData(e.Row))

        With PipeSizeRange(cgsindex)
            Select Case GRD_CandidateSets.EditText
                Case "Discrete"
                    .DiameterVariation = DiameterVariationEnum.DiameterVariationDiscrete
                Case "Continuous"
                    .DiameterVariation = DiameterVariationEnum.DiameterVariationContinuous
            End Select
        End With
        ' Refits the type column to the new text with padding 20.
        GRD_CandidateSets.AutoSizeCol(grdSetsCol.grdColSetType, 20)

        FORMSizingPanel.SetModelSaveFlag()

    End Sub

    Private Sub BTN_RenameSet_Click(sender As Object, e As EventArgs) Handles BTN_RenameSet.Click
        '*** For Each item in the grid with selected set, rename ***
        'Should only be for a single item

        With GRD_CandidateSets
            ' Only the first selected row is renamed.
            For rw = 1 To .Rows - 1
                If .IsSelected(rw) Then
                    Call RenamePipeSizeRangeDataSet(rw)
                    Exit For
                End If
            Next rw
        End With

    End Sub

    Private Sub GRD_CandidateSets_DoubleClick(sender As Object, e As EventArgs) Handles GRD_CandidateSets.DoubleClick
        '** If on header row, collapse and expand same as clicking the outline button

        With GRD_CandidateSets
            ' Only set rows (RowData above 0) toggle; size rows and the header are ignored.
            If .RowData(MouseRow_Create) <= 0 Then Exit Sub
            If .IsCollapsed(MouseRow_Create) Then
                .IsCollapsed(MouseRow_Create) = False
            Else
                .IsCollapsed(MouseRow_Create) = True
            End If
        End With

    End Sub

    Private Sub GRD_CandidateSets_MouseDown(sender As Object, e As MouseEventArgs) Handles GRD_CandidateSets.MouseDown

        '*** Add code if handling right click

        'Save the location of the mouse to control where to place the menu
        MouseX_Create = e.X + 7
        ' The +7 and -7 offsets place the lock icon right of and above the pointer.
        MouseY_Create = e.Y - 7

    End Sub

    ''' <summary>
    ''' Records the hovered cell for the DoubleClick and MouseUp handlers.
    ''' </summary>
    Private Sub GRD_CandidateSets_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CandidateSets.MouseEnterCell

        MouseRow_Create = e.Row
        MouseCol_Create = e.Col

    End Sub

    ''' <summary>
    ''' Gives single-row, toggle-style selection in the candidate grid for clicks in columns 0 and
    ''' 1. Clicking a size row deselects it; clicking a set row first clears every selected set row,
    ''' then selects the clicked row unless it was among them, so a second click on the same row
    ''' deselects it. With row 3 selected, clicking row 3 leaves nothing selected, while clicking
    ''' row 5 moves the selection to row 5.
    ''' </summary>
    Private Sub GRD_CandidateSets_MouseUp(sender As Object, e As MouseEventArgs) Handles GRD_CandidateSets.MouseUp
        Dim rw As Integer
        Dim selectedrow As Boolean

        selectedrow = False

        ' A locked panel ignores selection changes.
        If OptimizationData.PanelLockStatus(2) Then
            Exit Sub
        End If

        ' Row 0 is the header and is never selectable.
        If MouseRow_Create < 1 Then Exit Sub

        ' Clicks in the Discrete/Continuous column skip selection so they can open the combo list.
        If MouseCol_Create < grdSetsCol.grdColSetType Then
            With GRD_CandidateSets
                If .RowData(MouseRow_Create) < 0 Then
                    'Set row is not selectable
                    .IsSelected(MouseRow_Create) = False
                Else
                    'clear the selected image on any previous selected rows
                    For rw = 1 To .Rows - 1
                        ' Only set rows are cleared; size rows never stay selected.
                        If .RowData(rw) > 0 Then
                            If .IsSelected(rw) Then
                                .IsSelected(rw) = False
                                SetCandidateSetRowSelectedColor(False, rw)
                                If rw = MouseRow_Create Then selectedrow = True
                            End If
                        End If
                    Next rw

                    'set the selected image on the current selected row
                    If Not selectedrow Then
                        ' Selection is shown with the ActiveCaption row color as well as the
                        ' grid's selected state.
                        .IsSelected(MouseRow_Create) = True
                        SetCandidateSetRowSelectedColor(True, MouseRow_Create)
                    End If
                End If
            End With
        End If

        ' Runs for every unlocked click, so the buttons always match the current selection.
        SetCandidateSetButtons()

    End Sub


    ''' <summary>
    ''' Rename, edit and delete all need exactly one set row to act on; each handler takes the first
    ''' selected row.
    ''' </summary>
    Private Sub SetCandidateSetButtons()
        'Enable or disable buttons based on selected row

        If AreCandidateSetRowsSelected() Then
            BTN_RenameSet.Enabled = True
            BTN_EditSet.Enabled = True
            BTN_DeleteSet.Enabled = True
        Else
            BTN_RenameSet.Enabled = False
            BTN_EditSet.Enabled = False
            BTN_DeleteSet.Enabled = False
        End If

    End Sub

    Private Function AreCandidateSetRowsSelected() As Boolean

        Dim rw As Integer

        ' Stays False when no row from 1 onward is selected.
        AreCandidateSetRowsSelected = False

        With GRD_CandidateSets
            For rw = 1 To .Rows - 1
                If .IsSelected(rw) Then Return True
            Next rw
        End With

    End Function

    ''' <summary>
    ''' Returns the set index of the first selected row, or 0 when none is selected;
    ''' SavePipeSizeRangeDataSet treats 0 as all sets, and mSaveSet is only enabled while a set row
    ''' is selected.
    ''' </summary>
    Private Function GetSelectedSetIndex() As Integer

        Dim rw As Integer

        With GRD_CandidateSets
            For rw = 1 To .Rows - 1
                If .IsSelected(rw) Then Return CInt(.RowData(rw))
            Next rw
        End With

    End Function

    ''' <summary>
    ''' Opens PipeSizeSelectionForm for the first selected set, with its material preselected and
    ''' its current sizes listed; the button is only enabled while a set row is selected. After OK
    ''' both grids are rebuilt from PipeSizeRange, and the model is marked changed.
    ''' </summary>
    Private Sub BTN_EditSet_Click(sender As Object, e As EventArgs) Handles BTN_EditSet.Click
        '*** For Each item in the grid with selected set, display edit form ***
        'Should only be for a single item
        '********** This is working off of pipe size range and not size alternative (converted text)
        Dim myForm As New PipeSizeSelectionForm
        If EXE_Mode Then On Error Resume Next
        Dim MyMaterialCollection As Integer
        Dim MaterialSelected As Integer
        Dim holdFormWidth As Integer
        Dim SizeInfo As PipeMaterialInfo
        Dim Alternative As String
        Dim MyMSize As String
        Dim MyMType As String
        Dim PipeMaterialName As String
        Dim NumberOfAlternatives As Integer
        With GRD_CandidateSets
            ' The selected row's RowData is the set index handed to the form.
            For rw = 1 To .Rows - 1
                If .IsSelected(rw) Then
                    CurrentCandidateSetIndex = CInt(.RowData(rw))
                    Exit For
                End If
            Next rw
        End With

        'Unit display conversion factors
        holdFormWidth = 10000

        ' Each size list item's numeric value is the material ID times holdFormWidth (10000),
        ' rounded to an integer, so an ID of 1.25 becomes 12500.
        With myForm
            .CurrentCandidateSetIndex = CurrentCandidateSetIndex
            .LBL_ConstraintName.Text = PipeSizeRange(CurrentCandidateSetIndex).Name


            ' The material and size count are read before the form is filled.
            PipeMaterialName = PipeSizeRange(CurrentCandidateSetIndex).Material
            NumberOfAlternatives = PipeSizeRange(CurrentCandidateSetIndex).NumDiscreteSizes
            With .CMB_PipeMaterials
                .BindStart()

                For MyMaterialCollection = 1 To NumberOfPipeMaterials
                    'Do Not totally hide Pre-Defined Pipe Sections
                    Select Case PipeMaterialList(MyMaterialCollection).Geometry
                        ' Only materials whose Geometry is 0, 3 or 4 are listed.
                        Case 0, 3, 4
                            .AFTListAdd(PipeMaterialList(MyMaterialCollection).Name, MyMaterialCollection)
                    End Select
                Next MyMaterialCollection
                .BindEnd()
                ' Selects the set's current material in the list by name.
                .AFTListSetSelectedItem(PipeMaterialName, True)
            End With

            .MaterialName = PipeMaterialName
            .PreviousMaterialName = PipeMaterialName

            ' Collect data for the selected values:

            With .LST_PipeDataSet
                ' List header is set on sizing form...
                .BindStart()
                ' Sizes are listed in the set's stored order as "MSize, MType".
                For MaterialSelected = 1 To NumberOfAlternatives
                    SizeInfo = PipeSizeRange(CurrentCandidateSetIndex).DiscreteSizeList(MaterialSelected)
                    MyMSize = SizeInfo.MSize
                    MyMType = SizeInfo.MType
                    Alternative = CStr(GetMaterialID_Feet(PipeMaterialName, MyMSize, MyMType))
                    .AFTListAdd(MyMSize & ", " & MyMType, CInt(CDbl(Alternative) * holdFormWidth))
                Next MaterialSelected
                .BindEnd()
            End With

            If myForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                PipeMaterialName = .MaterialName

                ' Both grids are rebuilt because the set's material, sizes or name may have
                ' changed.
                SetupCandidateSetGrid()      'probably should only call for this set (rw in )
                SetupCandidateSetApplicationGrid()

                FORMSizingPanel.SetModelSaveFlag()
            End If

        End With

    End Sub

    ''' <summary>
    ''' Deletes the first selected set and marks the model changed only if the set count dropped,
    ''' which a cancelled confirmation prevents.
    ''' </summary>
    Private Sub BTN_DeleteSet_Click(sender As Object, e As EventArgs) Handles BTN_DeleteSet.Click

        '*** For Each item in the grid with selected set, delete it ***
        'Should only be for a single item

        With GRD_CandidateSets
            For rw = 1 To .Rows - 1
                If .IsSelected(rw) Then
                    ' Taken before the delete so a cancelled confirmation can be detected.
                    Dim setCount As Integer = NumberOfProjectPipeSizeRanges
                    DeletePipeSizeRangeDataSet(CInt(.RowData(rw)))
                    If NumberOfProjectPipeSizeRanges < setCount Then FORMSizingPanel.SetModelSaveFlag()
                    Exit For
                End If
            Next rw
        End With

    End Sub

    ''' <summary>
    ''' Cells are never edited directly; assignments are made in the Click handler by switching
    ''' radio images.
    ''' </summary>
    Private Sub GRD_SetApplication_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SetApplication.BeforeEdit
        'Other than the check box, do not allow this grid to be edited
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Handles clicks on GRD_SetApplication in three regions, using the cell and position saved by
    ''' MouseEnterCell and MouseDown. On the header row a right click opens the mEditSetApp menu. In
    ''' column 0 a left click changes the row selection: shift selects the range from the anchor
    ''' row, Ctrl toggles one row, and a plain click either deselects the only selected row or makes
    ''' the clicked row the sole selection. In the set columns the selection is cleared and a left
    ''' click assigns that column's set to the row's group or pipe.
    ''' </summary>
    Private Sub GRD_SetApplication_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GRD_SetApplication.Click

        '' Used for the radio button like setups

        Dim gserow As Integer
        Dim startrowforallpipe As Integer
        Dim endrowforallpipe As Integer

        '' This is always triggered (Do we need to prevent in case they select the entire row) ?
        If Not GridClickedInValidRegion(GRD_SetApplication, MouseX_Apply, MouseY_Apply) Then Exit Sub

        If OptimizationData.PanelLockStatus(2) Then
            ShowLockNearMouse(gridTypeEnum.Apply)
            Exit Sub
        End If

        With GRD_SetApplication

            ' Both statements after Then are conditional, so the menu appears only for a right
            ' click.
            If MouseRow_Apply = 0 Then   'Fixed Row
                If RightMouseClick Then SetEnableOnMenuCommands() : mEditSetApp.Show(CType(sender, Control), MouseX_Apply, MouseY_Apply)
            ElseIf MouseCol_Apply = 0 Then
                'click selected the fixed column (Pipes)
                'if that row is not selected add it to the selected rows
                If MouseRow_Apply <= 0 Then Exit Sub
                ' Right clicks in column 0 do not change the selection; MouseDown shows the group
                ' tooltip for them.
                If RightMouseClick Then
                    'Nothing to do here
                Else
                    'Only select item if the type is not 0 (meaning the a group or no set item
                    '(In the future, when more lines, this will need to change!  should be anything but -1
                    If CInt(GRD_SetApplication.RowData(MouseRow_Apply)) = 0 Then Exit Sub

                    ' Range selection adds rows without clearing others and leaves the anchor in
                    ' place: anchor 8 and a shift click on row 5 select rows 5 to 8, skipping
                    ' headers.
                    If My.Computer.Keyboard.ShiftKeyDown Then
                        '*** Adjust setting row index to the smalles and 2nd the highest ***
                        startrowforallpipe = PreviousRowSelected


                        ' Anchor and end are swapped when needed so the loop always runs upward.
                        endrowforallpipe = MouseRow_Apply

                        If startrowforallpipe > endrowforallpipe Then
                            gserow = startrowforallpipe
                            startrowforallpipe = endrowforallpipe
                            endrowforallpipe = gserow
                        End If

                        ' Header rows (RowData 0) inside the range stay unselected.
                        For rw = startrowforallpipe To endrowforallpipe
                            If CInt(GRD_SetApplication.RowData(rw)) <> 0 Then
                                RowSelected.Item(rw) = True
                            End If
                        Next rw

                    ElseIf My.Computer.Keyboard.CtrlKeyDown Then
                        ' Ctrl flips one row and makes it the new anchor.
                        If RowSelected.Item(MouseRow_Apply) Then
                            RowSelected.Item(MouseRow_Apply) = False
                        Else
                            RowSelected.Item(MouseRow_Apply) = True
                        End If
                        PreviousRowSelected = MouseRow_Apply
                    Else
                        ' With rows 4 and 6 selected, a plain click on 4 clears both and reselects
                        ' 4; with only 4 selected, the same click deselects it.
                        If RowSelected.Item(MouseRow_Apply) And GetNumRowsSelected() < 2 Then
                            RowSelected.Item(MouseRow_Apply) = False
                        Else
                            ClearSelectedRows()
                            RowSelected.Item(MouseRow_Apply) = True
                        End If
                        PreviousRowSelected = MouseRow_Apply
                    End If

                    ' Enables or disables the assign button and menu item to match the new
                    ' selection.
                    SetEnableOnMenuCommands()

                End If

                UpdateSelectedRowColors()

            Else

                '*** click occured in the radio buttons space (any place but the first column)

                ClearSelectedRows()

                ' A right click in the set columns only clears the selection.
                If RightMouseClick Then Exit Sub

                ' RowData 0 means a section header, which takes no assignment.
                Dim groupindex As Integer = CInt(.RowData(MouseRow_Apply))
                ' Negative RowData is a pipe row and positive a group row; the column's ColData
                ' supplies the set index, or -1 for No Set.
                If groupindex <> 0 Then

                    'Set option and anything else that needs to happen here...

                    If .RowData(MouseRow_Apply) < 0 Then
                        'Asign selected radio button was hit
                        ShowRowSetAssignmentImages(setAssignmentType.byIndividualPipe, CInt(.ColData(MouseCol_Apply)), MouseRow_Apply)
                    Else
                        'In a group
                        ShowRowSetAssignmentImages(setAssignmentType.byGroup, CInt(.ColData(MouseCol_Apply)), MouseRow_Apply)
                    End If

                    ' Any click on a group or pipe row marks the model changed, even when the same
                    ' set is chosen again.
                    FORMSizingPanel.SetModelSaveFlag()

                End If

                .Refresh()

                ' Runs after every click in the set columns, including clicks on header rows.
                SetOptControlStatus()

            End If

        End With

    End Sub

    Private Function RowsAreSelected() As Boolean
        For Each value As Boolean In RowSelected
            If value Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Enables assigning only when mCandSetList has items and at least one apply-grid row is
    ''' selected. SetupCandidateSetGrid always adds "No Set", so the menu is empty only before the
    ''' grid is built; in that case only the menu item is disabled and BTN_AssignSet keeps its
    ''' state.
    ''' </summary>
    Private Sub SetEnableOnMenuCommands()
        'Enable or disable menu options based on selcted items and other attributes
        If mCandSetList.Items.Count <= 0 Then
            mAddSelToCandSet.Enabled = False
        Else
            If RowsAreSelected() Then
                mAddSelToCandSet.Enabled = True
                BTN_AssignSet.Enabled = True
            Else
                mAddSelToCandSet.Enabled = False
                BTN_AssignSet.Enabled = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Double-clicking a section header (RowData 0) collapses or expands it; other rows are left as
    ''' they are, and the header row 0 is ignored.
    ''' </summary>
    Private Sub GRD_SetApplication_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GRD_SetApplication.DoubleClick

        Dim GroupIndex As Integer

        With GRD_SetApplication

            If MouseRow_Apply = 0 Then Exit Sub   'Fixed Row
            GroupIndex = CInt(.RowData(MouseRow_Apply))
            If GroupIndex = 0 Then
                If .IsCollapsed(MouseRow_Apply) Then
                    .IsCollapsed(MouseRow_Apply) = False
                Else
                    .IsCollapsed(MouseRow_Apply) = True
                End If
            End If

        End With

    End Sub


    ''' <summary>
    ''' Records right-button presses for the Click handler and the pointer position for the lock
    ''' icon and click-region test. When unlocked, a right press on the name cell of a group row
    ''' shows a tooltip listing the group's pipes in pipe-tag order, centered on the hovered cell.
    ''' </summary>
    Private Sub GRD_SetApplication_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_SetApplication.MouseDown
        Dim GroupIndex As Integer           'Group to assign pipelist for
        Dim GroupPipeList As String = ""    'Pipe numbers of pipes in the group

        'Save the location of the mouse to control where to place the menu
        If e.Button = Windows.Forms.MouseButtons.Right Then RightMouseClick = True

        ' Save these values to have access in the click handler
        'Values are saved on the EnterCell calls

        'Add the +7 to give a buffer to get below the cursor so it does not me minimized , 7 is arbitrary.
        MouseX_Apply = e.X + 7
        ' The +7 and -7 offsets match those used for the candidate grid.
        MouseY_Apply = e.Y - 7

        ' The right-button flag and position are still recorded while locked, so the Click handler
        ' can show the lock icon.
        If OptimizationData.PanelLockStatus(2) Then Exit Sub   'Do not show tool tip if locked.

        ' MouseRow_Apply comes from the last MouseEnterCell; group rows have positive RowData.
        GroupIndex = CInt(GRD_SetApplication.RowData(MouseRow_Apply))
        If ((MouseCol_Apply = 0) And (GroupIndex > 0) And (e.Button = Windows.Forms.MouseButtons.Right)) Then

            ' Fills GroupPipeList with one line per pipe, or a no-pipes message.
            Call UpdateGroupPipeList(GroupIndex, GroupPipeList)

            'Show the pipe list on the menu
            PipesInGroupToolTip.Show(GroupPipeList, CType(sender, IWin32Window), MouseMenuX, MouseMenuY)

        End If

    End Sub

    Private Sub GRD_SetApplication_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SetApplication.MouseEnterCell

        ' Also computes the cell center used to place the group tooltip.
        MouseRow_Apply = e.Row
        MouseCol_Apply = e.Col

        ' Get the Top, Left, Height and Width of the current cell
        CellLeft = CInt(GRD_SetApplication.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpLeft, MouseRow_Apply, MouseCol_Apply))
        CellWidth = CInt(GRD_SetApplication.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpWidth, MouseRow_Apply, MouseCol_Apply))
        CellTop = CInt(GRD_SetApplication.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTop, MouseRow_Apply, MouseCol_Apply))
        CellHeight = CInt(GRD_SetApplication.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpHeight, MouseRow_Apply, MouseCol_Apply))

        'Pass the mouse position of the right mouse click inscaled units
        MouseMenuX = CInt(CellLeft + CellWidth / 2)
        ' CellLeft 100 and CellWidth 60 give an X of 130.
        MouseMenuY = CInt(CellTop + CellHeight / 2)

    End Sub

    ''' <summary>
    ''' Expands every set row of the candidate grid. It runs on each Checked change, checking or
    ''' unchecking, since Checked is not read.
    ''' </summary>
    Private Sub OPT_CandidateSets_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_CandidateSets_All.CheckedChanged
        Dim rw As Integer

        With GRD_CandidateSets
            For rw = 1 To .Rows - 1
                If .RowData(rw) > 0 Then .IsCollapsed(rw) = False
            Next rw
        End With

    End Sub

    ''' <summary>
    ''' Collapses every set row so only set names show.
    ''' </summary>
    Private Sub OPT_CandidateSets_CollapseAll_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_CandidateSets_CollapseAll.CheckedChanged

        Dim rw As Integer

        With GRD_CandidateSets
            For rw = 1 To .Rows - 1
                If .RowData(rw) > 0 Then .IsCollapsed(rw) = True
            Next rw
        End With

    End Sub

    ''' <summary>
    ''' Expands every section header of the apply grid; row 0 is skipped.
    ''' </summary>
    Private Sub OPT_SetApplication_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_SetApplication_All.CheckedChanged
        Dim rw As Integer

        With GRD_SetApplication
            For rw = 1 To .Rows - 1
                If .RowData(rw) = 0 Then .IsCollapsed(rw) = False
            Next rw
        End With

    End Sub

    ''' <summary>
    ''' Collapses every section header so only the section titles show.
    ''' </summary>
    Private Sub OPT_SetApplication_CollapseAll_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_SetApplication_CollapseAll.CheckedChanged
        Dim rw As Integer

        With GRD_SetApplication
            For rw = 1 To .Rows - 1
                If .RowData(rw) = 0 Then .IsCollapsed(rw) = True
            Next rw
        End With

    End Sub

    ''' <summary>
    ''' Builds the tooltip text for workspace group GroupIndex into GroupPipeList: one line per pipe
    ''' from NumberAndName, in pipe-tag order rather than the group's stored order, joined with
    ''' CR-LF. An empty group yields "No Pipes in Group".
    ''' </summary>
    Private Sub UpdateGroupPipeList(ByRef GroupIndex As Integer, ByRef GroupPipeList As String)
        Dim pipetaglist(MaxPipeIndex) As Integer
        Dim pipeindexlist(MaxPipeIndex) As Integer
        Dim pw As Integer
        Dim pipeindex As Integer
        Dim delimeter As String

        'Show the pipe list on the menu
        delimeter = "|"
        ' The output is reset first because it is passed ByRef and built by appending.
        GroupPipeList = ""
        If COMPDATA.WkspGroups(GroupIndex).NumPipes > 0 Then
            ' Both arrays are used from index 1 and resized to the group's pipe count.
            ReDim pipetaglist(COMPDATA.WkspGroups(GroupIndex).NumPipes)
            ReDim pipeindexlist(COMPDATA.WkspGroups(GroupIndex).NumPipes)

            ' Tags and pipe indices are filled in pairs so the sort can carry each index along
            ' with its tag.
            For pw = 1 To COMPDATA.WkspGroups(GroupIndex).NumPipes
                pipetaglist(pw) = COMPDATA.WkspGroups(GroupIndex).PipeTag(pw)
                pipeindexlist(pw) = COMPDATA.WkspGroups(GroupIndex).PipeIndex(pw)
            Next pw
            'Need list in pipe order (not order of list in group
            Call Sort_Integer_Array_With_IntegerData(pipetaglist, pipeindexlist, COMPDATA.WkspGroups(GroupIndex).NumPipes, False)

            ' Line breaks go between entries only, so no trailing newline is added.
            For pw = 1 To COMPDATA.WkspGroups(GroupIndex).NumPipes
                If pw > 1 Then GroupPipeList &= vbCrLf
                pipeindex = pipeindexlist(pw)
                GroupPipeList &= PipeObj(pipeindex).NumberAndName(True, 1, True)

            Next pw
        Else
            GroupPipeList = "No Pipes in Group"
        End If

    End Sub

    ''' <summary>
    ''' Hides the group tooltip when the right button is released over the name column, and always
    ''' clears the right-button flag so the next click is treated as a left click unless MouseDown
    ''' sets it again.
    ''' </summary>
    Private Sub GRD_SetApplication_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_SetApplication.MouseUp

        If MouseCol_Apply = 0 And e.Button = Windows.Forms.MouseButtons.Right Then
            PipesInGroupToolTip.Hide(GRD_SetApplication)
        End If

        RightMouseClick = False

    End Sub

    Private Sub BTN_SaveSets_Click(sender As Object, e As EventArgs) Handles BTN_SaveSets.Click
        'Display context strip for saving set
        'Only show save selected if a selected set is selected

        If AreCandidateSetRowsSelected() Then
            ' Saving one set needs a selected set row; "save all" and the CSV export stay
            ' available.
            mSaveSet.Enabled = True
        Else
            mSaveSet.Enabled = False
        End If

        ' Opens the save menu directly under the button.
        mEditSets.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

    Private Sub mEditSets_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mEditSets.ItemClicked

        ' Items are told apart by control name: one set or all sets as .dat, or all sets as .csv.
        Select Case e.ClickedItem.Name
            Case mSaveSet.Name
                SavePipeSizeRangeDataSet(GetSelectedSetIndex(), "dat")
            Case mSaveAllSets.Name
                SavePipeSizeRangeDataSet(0, "dat")
            Case mExportToExcel.Name
                SavePipeSizeRangeDataSet(0, "csv")
        End Select

    End Sub

    ''' <summary>
    ''' Loads sets from a file and rebuilds both grids.
    ''' </summary>
    Private Sub BTN_LoadSets_Click(sender As Object, e As EventArgs) Handles BTN_LoadSets.Click
        'Call routine to load a pipe limit file and load those items
        LoadPipeSizeRangeDataSet()

    End Sub

    Private Sub SPL_CandidateSets_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SPL_CandidateSets.SplitterMoved
        ' Only splitter moves made by the user are remembered; moves made by the panel handlers
        ' are skipped through pnlClickFlag.
        If pnlClickFlag = False Then
            previousSplitLoc = SPL_CandidateSets.SplitPosition
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Contracting PNL_AssignSets while PNL_DefineSets is open moves the splitter to 900, with
    ''' pnlClickFlag keeping previousSplitLoc unchanged.
    ''' </summary>
    Private Sub PNL_AssignSets_PanelContracted(p As AFTPanelXpand) Handles PNL_AssignSets.PanelContracted
        pnlClickFlag = True
        If PNL_DefineSets.IsExpanded = True Then
            SPL_CandidateSets.SplitPosition = 900
        End If
        pnlClickFlag = False
        Exit Sub

    End Sub

    ''' <summary>
    ''' Expanding PNL_AssignSets while PNL_DefineSets is open restores the splitter position last
    ''' chosen by the user.
    ''' </summary>
    Private Sub PNL_AssignSets_PanelExpanded(p As AFTPanelXpand) Handles PNL_AssignSets.PanelExpanded
        pnlClickFlag = True
        If PNL_DefineSets.IsExpanded = True Then
            SPL_CandidateSets.SplitPosition = previousSplitLoc
        End If
        pnlClickFlag = False
        Exit Sub

    End Sub

    ''' <summary>
    ''' Creates a set in two dialogs. NameForm proposes "Candidate Set n" for the smallest n whose
    ''' name GetPipeSizeRangeNumber reports as 0; with "Candidate Set 1" and "Candidate Set 3"
    ''' present it proposes "Candidate Set 2". The set is appended with discrete variation, no sizes
    ''' and the single cost DB "%ALL%", then PipeSizeSelectionForm edits it. OK rebuilds both grids;
    ''' cancelling the second dialog removes the new set again through DeletePipeSizeRangeDataSet,
    ''' which prompts nothing because no pipe uses it yet.
    ''' </summary>
    Private Sub BTN_NewSet_Click(sender As Object, e As EventArgs) Handles BTN_NewSet.Click

        Dim MyForm As NameForm

        Dim SizeSelectionForm As New PipeSizeSelectionForm
        Dim ReturnValue As DialogResult
        Dim MaterialSelected As Integer
        Dim MaterialName As String
        Dim counter As Integer
        Dim DefaultName As String

        ' The panels are hidden while the name form is prepared and shown again before it opens,
        ' so an early exit leaves them visible.
        PNL_DefineSets.Visible = False
        PNL_AssignSets.Visible = False

        MyForm = New NameForm

        If EXE_Mode Then On Error Resume Next

        With MyForm
            .Text = "New Candidate Set Name"
            .LBL_Header.Text = "Candidate Set Name:"
            'New dat set name
            'Create new name (look on the grid)
            If Not PipeSizeRange Is Nothing Then
                ' Counts up from 1 until a free name is found.
                For counter = 1 To Integer.MaxValue
                    DefaultName = "Candidate Set " & CStr(counter)
                    If GetPipeSizeRangeNumber(DefaultName) = 0 Then
                        .TXT_Name.Text = "Candidate Set " & CStr(counter)
                        Exit For
                    End If
                Next counter
            Else
                ' With no sets the array is Nothing and the first name is free.
                .TXT_Name.Text = "Candidate Set 1"
            End If

            PNL_AssignSets.Visible = True
            PNL_DefineSets.Visible = True

            ReturnValue = .ShowDialog(Me)
            If ReturnValue = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' A blank name stops before anything is added.
            If .TXT_Name.Text.Trim = "" Then Exit Sub


            ' The new set is always appended as the last index.
            NumberOfProjectPipeSizeRanges += 1
            ReDim Preserve PipeSizeRange(NumberOfProjectPipeSizeRanges)
            ' The name is stored trimmed.
            PipeSizeRange(NumberOfProjectPipeSizeRanges).Name = .TXT_Name.Text.Trim
        End With

        With PipeSizeRange(NumberOfProjectPipeSizeRanges)
            .DiameterVariation = DiameterVariationEnum.DiameterVariationDiscrete
            .NumDiscreteSizes = 0
            .PipeCostDBDesc = "NA"
            .AddLossCostDBDesc = "NA"
            .FlangeCostDBDesc = "NA"
            ' The cost DB list is emptied and given the single entry "%ALL%".
            ClearAllRangeSetCostDBs(NumberOfProjectPipeSizeRanges)
            AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, "%ALL%")
        End With

        ' Remembered so a cancelled size dialog can delete exactly this set.
        CurrentCandidateSetIndex = NumberOfProjectPipeSizeRanges

        Dim unitmultiplier As Integer = 10000   'dealing with weird float stuff

        'Display the SelectionForm to select the pipe grid size
        With SizeSelectionForm
            .CurrentCandidateSetIndex = CurrentCandidateSetIndex
            .LBL_ConstraintName.Text = PipeSizeRange(NumberOfProjectPipeSizeRanges).Name

            With .CMB_PipeMaterials
                .BindStart()
                ' The same Geometry filter (0, 3, 4) as in the edit handler.
                For MaterialSelected = 1 To NumberOfPipeMaterials
                    'Only show Dats
                    Select Case PipeMaterialList(MaterialSelected).Geometry
                        Case 0, 3, 4
                            .AFTListAdd(PipeMaterialList(MaterialSelected).Name, MaterialSelected)
                        Case Else
                            'Excluded geometry types do not get added to the list
                    End Select
                Next MaterialSelected
                .BindEnd()

                'Select index zero and save the work space material name(it is possible the user desides not to do any
                'edits to the material.)
                .SelectedIndex = 0
            End With
            ' The first listed material starts as both the current and the previous material name,
            ' since the user may accept it without changes.
            .MaterialName = .CMB_PipeMaterials.Text
            .PreviousMaterialName = .CMB_PipeMaterials.Text

            ' On OK the grids and menu are rebuilt so the new set gets a row, a column and a menu
            ' item.
            If SizeSelectionForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                MaterialName = .MaterialName
                SetupCandidateSetGrid()
                SetupCandidateSetApplicationGrid()
                FORMSizingPanel.SetModelSaveFlag()
            Else
                ' The new set is the last entry, so the delete's move-last-into-slot step copies
                ' it onto itself before the array shrinks.
                DeletePipeSizeRangeDataSet(CurrentCandidateSetIndex)
            End If
        End With

        ' Ensures both panels are visible again after the size dialog.
        PNL_DefineSets.Visible = True
        PNL_AssignSets.Visible = True

    End Sub

    ''' <summary>
    ''' Paints the whole row ActiveCaption when selected, Window otherwise; the ByRef arguments are
    ''' only read.
    ''' </summary>
    Private Sub SetCandidateSetRowSelectedColor(ByRef Selected As Boolean, ByRef localrow As Integer)

        'Higlight the row
        With GRD_CandidateSets
            If Selected Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, localrow, 0, localrow, .Cols - 1) = System.Drawing.SystemColors.ActiveCaption
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, localrow, 0, localrow, .Cols - 1) = System.Drawing.SystemColors.Window
            End If
        End With

    End Sub

    Private Sub GRD_CandidateSets_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GRD_CandidateSets.Click

        '' Used for the radio button like setups

        '** Not checking Grid click valid as of yet ***

        If OptimizationData.PanelLockStatus(2) Then
            ' A click on the locked candidate grid only shows the fading lock icon at the stored
            ' pointer position.
            ShowLockNearMouse(gridTypeEnum.Create)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Assigns the clicked menu entry to every selected apply-grid row: group rows use the group
    ''' path and pipe rows the pipe path, while header rows are skipped. "No Set" maps to -1 and any
    ''' other item to the set index in its Tag, which is current only as of the last
    ''' SetupCandidateSetGrid.
    ''' </summary>
    Private Sub mCSGPipeList_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mCandSetList.ItemClicked
        'Assign the clicked candidate set to all selected rows

        If e.ClickedItem.Text = "" Then Exit Sub

        ' The separator's empty text was already rejected above.
        Dim NoSet As Boolean = False
        If e.ClickedItem.Text = "No Set" Then NoSet = True

        For rw = 1 To GRD_SetApplication.Rows - 1
            ' Positive RowData is a group row.
            If GRD_SetApplication.RowData(rw) > 0 Then
                If RowSelected(rw) Then
                    ShowRowSetAssignmentImages(setAssignmentType.byGroup, CInt(If(NoSet, -1, e.ClickedItem.Tag)), rw)
                End If
            ElseIf GRD_SetApplication.RowData(rw) < 0 AndAlso RowSelected(rw) Then
                ' Negative RowData is a pipe row.
                ShowRowSetAssignmentImages(setAssignmentType.byIndividualPipe, CInt(If(NoSet, -1, e.ClickedItem.Tag)), rw)
            End If
        Next rw

        ' The model is marked changed even when no row was selected.
        FORMSizingPanel.SetModelSaveFlag()

    End Sub

    Private Sub BTN_Select_All_Click(sender As Object, e As EventArgs) Handles BTN_Select_All.Click

        ' A grid holding only the header row has nothing to select.
        If GRD_SetApplication.Rows < 2 Then Exit Sub

        ' Headers (RowData 0) are never selected.
        For rw = 0 To RowSelected.Count - 1
            If Not (GRD_SetApplication.RowData(rw) = 0) Then
                RowSelected(rw) = True
            End If
        Next rw

        UpdateSelectedRowColors()
        SetEnableOnMenuCommands()

    End Sub

    Private Sub BTN_Select_None_Click(sender As Object, e As EventArgs) Handles BTN_Select_None.Click

        If GRD_SetApplication.Rows < 2 Then Exit Sub

        For rw = 0 To RowSelected.Count - 1
            If Not (GRD_SetApplication.RowData(rw) = 0) Then
                RowSelected(rw) = False
            End If
        Next rw

        UpdateSelectedRowColors()
        SetEnableOnMenuCommands()

    End Sub

    Private Sub BTN_Select_Invert_Click(sender As Object, e As EventArgs) Handles BTN_Select_Invert.Click

        If GRD_SetApplication.Rows < 2 Then Exit Sub

        For rw = 0 To RowSelected.Count - 1
            If Not (GRD_SetApplication.RowData(rw) = 0) Then
                ' Inverts every non-header row, so with 5 rows and 2 selected, 3 end up selected.
                RowSelected(rw) = Not RowSelected(rw)
            End If
        Next rw

        UpdateSelectedRowColors()
        SetEnableOnMenuCommands()

    End Sub

    ''' <summary>
    ''' Selects the pipe rows whose pipes are selected in the workspace; group rows end up
    ''' unselected because ClearSelectedRows runs first.
    ''' </summary>
    Private Sub BTN_Select_Workspace_Click(sender As Object, e As EventArgs) Handles BTN_Select_Workspace.Click
        'Select the rows of the pipes that are selected in the workspace

        ClearSelectedRows()

        Dim PipeRowData As Integer
        Dim rw As Integer

        With GRD_SetApplication
            For rw = 0 To .Rows - 1
                PipeRowData = CInt(.RowData(rw))
                ' Only pipe rows (negative RowData) map to a workspace pipe.
                If PipeRowData < 0 Then
                    ' The negated RowData is the pipe index.
                    RowSelected(rw) = PipeObj(-PipeRowData).Selected
                End If
            Next rw
            .Refresh()
        End With

        UpdateSelectedRowColors()
        SetEnableOnMenuCommands()

    End Sub

    ''' <summary>
    ''' Opens SelectSpecialForm with the currently selected pipe rows checked, then replaces the
    ''' selection with the pipes checked in its list. Cancelling leaves the selection unchanged.
    ''' </summary>
    Private Sub BTN_Select_Special_Click(sender As Object, e As EventArgs) Handles BTN_Select_Special.Click

        Cursor.Current = Cursors.WaitCursor

        Dim MyForm As New SelectSpecialForm
        Dim ListIndex As Integer
        Dim PipeIndex As Integer
        Dim rw As Integer
        Dim cw As Integer

        With MyForm
            .AllowOnlyObjType = 2

            'Check the pipes that are already selected
            For rw = 0 To GRD_SetApplication.Rows - 1
                ' Only selected pipe rows are pre-checked; group rows have no entry in the pipe
                ' list.
                If GRD_SetApplication.RowData(rw) < 0 AndAlso RowSelected(rw) Then
                    PipeIndex = CInt(-1 * GRD_SetApplication.RowData(rw))
                    ' The list position is found from the pipe index, so grid order and list order
                    ' need not match.
                    ListIndex = .LST_ShowPipes.AFTListGetIndex(PipeIndex)
                    .LST_ShowPipes.SetItemChecked(ListIndex, True)
                End If
            Next rw

            Cursor.Current = Cursors.Default
            MyForm.ShowDialog(Me)
            ' The selection is cleared only after the dialog has been confirmed.
            If FormWasCancelled(MyForm) Then Exit Sub

            ClearSelectedRows()

            For cw = 0 To GRD_SetApplication.Rows - 1
                If GRD_SetApplication.RowData(cw) < 0 Then
                    PipeIndex = CInt(-1 * GRD_SetApplication.RowData(cw))
                    ListIndex = .LST_ShowPipes.AFTListGetIndex(PipeIndex)
                    ' Each pipe row is selected when its pipe is checked in the list.
                    If .LST_ShowPipes.GetItemChecked(ListIndex) Then
                        RowSelected(cw) = True
                    End If
                End If
            Next cw

            UpdateSelectedRowColors()
            SetEnableOnMenuCommands()
        End With

    End Sub

    ''' <summary>
    ''' Both the arrow and the body of the assign button open the same set menu.
    ''' </summary>
    Private Sub DropDownButton1_ArrowButtonClick(sender As Object, e As EventArgs) Handles BTN_AssignSet.ArrowButtonClick
        ShowAssignCandSetButtonMenu()
    End Sub

    Private Sub DropDownButton1_Click(sender As Object, e As EventArgs) Handles BTN_AssignSet.Click
        ShowAssignCandSetButtonMenu()
    End Sub

    ''' <summary>
    ''' Opens mCandSetList so its top-left corner sits at the button's bottom-left corner on screen.
    ''' </summary>
    Private Sub ShowAssignCandSetButtonMenu()
        'Show the candidate set list just below the assign button
        Dim MenuLocation As Point

        ' PointToScreen of the default point (0, 0) gives the button's top-left corner on screen.
        MenuLocation = BTN_AssignSet.PointToScreen(MenuLocation)
        ' Adding the button height moves the menu to just below the button.
        MenuLocation.Y = MenuLocation.Y + BTN_AssignSet.Height
        mCandSetList.Show(MenuLocation)
        mCandSetList.Hide()
        mCandSetList.Show(MenuLocation)

    End Sub

End Class
