' Edits two kinds of project data used in pipe sizing: the design requirement (constraint) sets
' held by PipeConstraints, and the common size groups held in the 1-based PipeSizeRange array.
' Each kind has a list of sets on its own tab and a detail editor, which is a constraint grid or a
' list of pipe sizes. Edits in a detail editor are written back to their set only when the
' selection moves, a tab is clicked, a set is saved or OK is pressed. mvarCurrentConstraintSet and
' the Tag of LST_PipeSizeRangeDataSets record which set is on screen. At load both collections are
' copied so Cancel can put them back, and the first delete that touches pipes backs up the pipes
' so Cancel can restore them. One context menu serves delete, rename, save, save all and load, and
' the active tab decides which kind of set it acts on.
Imports System.Text

Partial Friend Class PipeOptimizationForm

    Private Enum ActionEnum
        ActionDelete = 1
        ActionRename = 2
        ActionSave = 3
        ActionSaveAll = 4
        ActionLoad = 5
    End Enum

    ''' <summary>
    ''' Index into PipeConstraints.ConstraintSet of the set whose parameters the grid shows. It is 0
    ''' when none is shown, and every write-back of the grid is skipped while it is 0.
    ''' </summary>
    Private mvarCurrentConstraintSet As Integer

    ''' <summary>
    ''' Stays False until the Load handler has filled the lists, so the size-group
    ''' SelectedIndexChanged handler ignores selection events raised while the form is still being
    ''' built.
    ''' </summary>
    Private Loaded As Boolean = False

    Private RowOnFocus As Integer
    Private ColOnFocus As Integer

    ''' <summary>
    ''' Copy of the size-group count and entries taken by SaveCurrentPipeParameters at load time;
    ''' RestorePipeParameters copies them back on Cancel. Like PipeSizeRange, the array is used from
    ''' index 1.
    ''' </summary>
    Private SaveNumberOfProjectPipeSizeRanges As Integer
    Private SavePipeSizeRange() As PipeSizeRangeData
    ''' <summary>
    ''' Copy of the constraint manager taken at load for Cancel; it is set to Nothing after a
    ''' restore and when OK succeeds.
    ''' </summary>
    Private SavePipeConstraints As CConstraintManager
    ''' <summary>
    ''' Becomes True the first time a delete changes pipes, so the pipe objects are backed up only
    ''' once per session; Cancel restores that backup and OK releases it.
    ''' </summary>
    Private ItemsDeleted As Boolean


    ''' <summary>
    ''' Intercepts Ctrl+K and F1; F1 runs the Help button's handler so the keyboard and the button
    ''' open the same help topic.
    ''' </summary>
    Private Sub PipeOptimizationForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyCode As Integer = e.KeyCode
        ' Integer division by &H10000 moves the modifier bits of KeyData into the low bits: Shift
        ' gives 1, Control 2 and Alt 4, so Ctrl+Shift gives 3.
        Dim Shift As Integer = e.KeyData \ &H10000

        If (e.Modifiers = Keys.Control And e.KeyCode = Keys.K) Then
            KeyCode = 0
        ElseIf (KeyCode = System.Windows.Forms.Keys.F1) Then

            BTN_Help_Click(BTN_Help, New EventArgs())
            KeyCode = 0
        End If

    End Sub

    ''' <summary>
    ''' Deletes the constraint set selected in LST_ConstraintDataSets. A first pass over every pipe
    ''' collects the display names of pipes that carry a constraint of that name. When any do, the
    ''' user must confirm in an InfoForm that lists them, and only then are those constraints
    ''' removed from the pipes. The set itself is then removed from PipeConstraints, the list is
    ''' reloaded and the grid is cleared and disabled. A set no pipe uses is deleted without a
    ''' confirmation.
    ''' </summary>
    Private Sub DeleteConstraintSet()
        ' When EXE_Mode is set, runtime errors in this routine are skipped and execution continues
        ' with the next statement.
        If EXE_Mode Then On Error Resume Next
        Dim confMsg As String
        Dim UsageCount As Integer
        Dim i As Integer
        Dim p As Long
        Dim pStr() As String
        For p = 1 To MaxPipeIndex
            For i = 1 To PipeObj(p).NumConstraints
                If (PipeObj(p).ConstraintName(i) = LST_ConstraintDataSets.AFTListSelectedNameText) Then
                    'This constraint is being used
                    UsageCount = UsageCount + 1
                    ' pStr is filled from index 1, and slot 0 stays empty: with two using pipes it
                    ' holds (empty, pipe A, pipe B), which matches the count passed to
                    ' ShowOKCancelWithArray.
                    ReDim Preserve pStr(UsageCount)
                    pStr(UsageCount) = PipeObj(p).NumberAndName(True, 1, False)
                End If
            Next
        Next p
        ' The confirmation appears only when at least one pipe uses the set; otherwise the code
        ' drops straight to the deletion of the set below.
        If UsageCount > 0 Then
            Dim Dlg As New InfoForm
            With Dlg
                If .HelpTopic = 0 Then .HelpTopic = 2521
                .Text = "Delete Pipe Design Requirement"
                .LBL_Header.Text = "Pipe Design Requirement Info:"
                .LBL_Question.Text = "Are you sure you want to delete the pipe design requirement: " & LST_ConstraintDataSets.AFTListSelectedNameText & "?"
                If UsageCount > 0 Then
                    Dim infList As AFTListBox = Dlg.LST_Info
                    If UsageCount = 1 Then
                        confMsg = "This pipe design requirement is being used by 1 pipe."
                    Else
                        confMsg = "This pipe design requirement is being used by " & UsageCount & " pipes."
                    End If
                    infList.AFTListAdd(confMsg)
                    infList.AFTListAdd("If you delete this pipe design requirement, the pipes listed below will lose their constraint data.")
                    infList.AFTListAdd("")
                    infList = Nothing
                    .ShowOKCancelWithArray(pStr, UsageCount, False, False)
                Else
                    .ShowOKCancel()
                End If
                ' Cancelling here leaves every pipe and the set as they were, because nothing has
                ' been changed yet.
                If .ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub

                'backup items deleted
                If ItemsDeleted = False Then
                    ItemsDeleted = True
                    ObjectBackup.SaveObjects(backupEnum.backupPipes)
                End If

                'Flag all pipes that used this constraint for reset and reset the constraint to none
                For p = 1 To MaxPipeIndex
                    For i = 1 To PipeObj(p).NumConstraints
                        If (PipeObj(p).ConstraintName(i) = LST_ConstraintDataSets.AFTListSelectedNameText) Then
                            PipeObj(p).DeleteConstraint(i)
                            PipeObj(p).IsPipeDefined(-1)
                        End If
                    Next
                Next p

            End With
        End If

        Dim Index As Integer
        ' The selected item's value is the set's index in PipeConstraints, stored as the item
        ' value when LoadConstraintList filled the list.
        Index = LST_ConstraintDataSets.AFTListSelectedValue

        Dim BC As CConstraintManager = PipeConstraints
        BC.DeleteConstraintSet(Index)
        ' Zeroed before the list is reloaded. If the reload raises SelectedIndexChanged, the grid
        ' is then not written back into the index that was just deleted.
        mvarCurrentConstraintSet = 0
        BC.LoadConstraintList(LST_ConstraintDataSets, -2)
        BC = Nothing

        ' With no current set, this only clears the check boxes, values and units in the grid.
        LoadContraintSetInfo()

        EnableGrid(GRD_ConstraintParams, False, False)
        EnableOptions(OPT_ShowConstraintParams_All, False)
        EnableOptions(OPT_ShowConstraintParams_Selected, False)

    End Sub

    ''' <summary>
    ''' Deletes the common size group selected in LST_PipeSizeRangeDataSets. Pipes are linked to
    ''' groups by name, so every pipe whose PipeSizeRangeName matches is listed for confirmation
    ''' and, once confirmed, set to "None". The array entry is removed by moving the last group into
    ''' the freed slot and shrinking the array by one. Example: with 4 groups and group 2 deleted,
    ''' slot 2 receives group 4, the list item whose value was 4 now points at 2, and the count
    ''' becomes 3.
    ''' </summary>
    Private Sub DeletePipeSizeRangeDataSet()
        Dim i As Long
        Dim Index As Long
        Dim confMsg As String
        Dim UsageCount As Integer
        Dim pStr() As String

        If EXE_Mode Then On Error Resume Next
        ' Nothing is done when no group is selected.
        If LST_PipeSizeRangeDataSets.SelectedIndex < 0 Then Exit Sub

        For i = 1 To MaxPipeIndex
            If PipeObj(i).PipeSizeRangeName = LST_PipeSizeRangeDataSets.AFTListSelectedNameText Then
                'This pipe used this range set
                UsageCount = UsageCount + 1
                ' Same 1-based layout as in DeleteConstraintSet, so pStr(1) through
                ' pStr(UsageCount) hold the pipe names shown in the dialog.
                ReDim Preserve pStr(UsageCount)
                pStr(UsageCount) = PipeObj(i).NumberAndName(True, 1, False)
            End If
        Next
        If UsageCount > 0 Then
            Dim Dlg As New InfoForm
            With Dlg
                If .HelpTopic = 0 Then .HelpTopic = 2515
                .Text = "Delete Common Size Group"
                .LBL_Header.Text = "Common Size Group Info:"

                .LBL_Question.Text = "Are you sure you want to delete the common size group: " & LST_PipeSizeRangeDataSets.AFTListSelectedNameText & "?"
                If UsageCount > 0 Then
                    Dim infList As AFTListBox = Dlg.LST_Info
                    If UsageCount = 1 Then
                        confMsg = "This common size group is being used by 1 pipe."
                    Else
                        confMsg = "This common size group is being used by " & UsageCount & " pipes."
                    End If
                    infList.AFTListAdd(confMsg)
                    infList.AFTListAdd("If you delete this common size group, the pipes listed below will lose their common size data.")
                    infList.AFTListAdd("")
                    infList = Nothing
                    .ShowOKCancelWithArray(pStr, UsageCount, False, False)
                Else
                    .ShowOKCancel()
                End If
                ' On Cancel no pipe has been renamed and the group is still in the array.
                If .ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub

                'backup items deleted
                If ItemsDeleted = False Then
                    ' Shared with DeleteConstraintSet: whichever delete first changes pipes takes
                    ' the only backup of the session.
                    ItemsDeleted = True
                    ObjectBackup.SaveObjects(backupEnum.backupPipes)
                End If

                'Flag all pipes that used this range set for reset and reset pipe size range to none
                For i = 1 To MaxPipeIndex
                    If PipeObj(i).PipeSizeRangeName = LST_PipeSizeRangeDataSets.AFTListSelectedNameText Then
                        PipeObj(i).PipeSizeRangeName = "None"
                        PipeObj(i).IsPipeDefined(-1)
                    End If
                Next
            End With
        End If

        ' Index is the array slot of the group being deleted, read from the selected item's value
        ' before that item is removed below.
        Index = LST_PipeSizeRangeDataSets.AFTListSelectedValue
        With PipeSizeRange(Index)
            ' The last group overwrites the deleted slot. When the deleted group is itself the
            ' last, it is copied onto itself and then dropped when the count shrinks.
            PipeSizeRange(Index) = PipeSizeRange(NumberOfProjectPipeSizeRanges)
            LST_PipeSizeRangeDataSets.AFTList.Remove(LST_PipeSizeRangeDataSets.SelectedItem)
            Dim L As Long
            ' Finds the list item still pointing at the old last index and repoints it to the
            ' reused slot; the L >= 0 guard covers the case where no remaining item holds that
            ' index.
            L = Find_ListBox_ItemData_ListIndex(LST_PipeSizeRangeDataSets, NumberOfProjectPipeSizeRanges)
            If L >= 0 Then LST_PipeSizeRangeDataSets.AFTList.Item(L).Value = Index
            NumberOfProjectPipeSizeRanges = NumberOfProjectPipeSizeRanges - 1
            If NumberOfProjectPipeSizeRanges > 0 Then
                ' ReDim Preserve keeps slots 1 to the new count; at a count of 0 the array is
                ' erased instead.
                ReDim Preserve PipeSizeRange(NumberOfProjectPipeSizeRanges)
            Else
                Erase PipeSizeRange
            End If
        End With

        ' Tag -1 marks that no group is on screen. The selection change that follows then does not
        ' write the old size list into a slot that may now hold the moved group.
        LST_PipeSizeRangeDataSets.Tag = -1

        ' Selecting the first remaining group refills the size list through SelectedIndexChanged.
        ' With no groups left, the size list is emptied and the handler is called directly so the
        ' detail controls are disabled.
        If LST_PipeSizeRangeDataSets.AFTList.Count > 0 Then
            LST_PipeSizeRangeDataSets.SelectedIndex = 0
        Else
            LST_PipeSizes.BindStart()
            LST_PipeSizes.BindEnd()
            LST_PipeSizeRangeDataSets_SelectedIndexChanged(LST_PipeSizeRangeDataSets, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Lists the cost databases used by the size group at rangeSetIndex. The list is rebuilt from
    ''' empty on each call, so it can be called again after the databases change.
    ''' </summary>
    Private Sub FillPipeRangeSetCostInfo(LocalList As AFTListBox, rangeSetIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        ' An empty BindStart/BindEnd pair leaves the list empty, which is how this form clears its
        ' lists.
        LocalList.BindStart()
        LocalList.BindEnd()
        ' Cost databases matter only for a monetary objective; for any other objective a single
        ' notice line is shown instead.
        If OptimizationData.ObjectiveCategory <> optobjCategoryEnum.optobjCatMonetary Then
            LST_CostsInfo.AFTListAdd("***** Engineering Parameters Calculated Internally *****")
        Else
            With PipeSizeRange(rangeSetIndex)
                LocalList.AFTListAdd("=== COST DATABASES USED ===")
                Dim i As Integer
                ' One summary line replaces the numbered list when the group is set to use every
                ' connected cost database.
                If IsRangeSetAllCostDBsSelected(rangeSetIndex) Then
                    LocalList.AFTListAdd("All connected cost databases")
                Else
                    ' Databases are numbered from 1 in the display, for example "#1 - " followed
                    ' by the first description.
                    For i = 1 To .NumCostDBsUsed
                        LocalList.AFTListAdd("#" & i & " - " & .CostDBDesc(i))
                    Next
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Reads constraint sets from a .dat file the user picks and gives them to
    ''' PipeConstraints.ReadConstraintSetsFromFile, then reloads the set list. The file must contain
    ''' the [PIPE CONSTRAINT SETS] heading that SaveConstraintSet writes. fileOpen records whether
    ''' the Catch block still has to close the handle.
    ''' </summary>
    Private Sub LoadConstraintSet()
        Dim idx As Integer
        Dim fileOpen As Boolean = False
        Try
            Dim fName As String

            If (DisplayOpenFileDialog("Load Design Requirement", "Data Files (*.dat)|*.dat|All Files (*.*)|*.*", ".dat", "*.dat", Me, Nothing) = Windows.Forms.DialogResult.Cancel) Then Exit Sub

            ' Legacy Err state left by the file dialog routine is turned into a message through
            ' CMDialogErrorCheck, and the load stops.
            If (Err.Number <> 0) Then
                Dim sErr As New StringBuilder
                sErr.AppendLine("The following error occurred while opening data file:")
                sErr.AppendLine()
                sErr.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
                ShowMessage(sErr, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            fName = FORMMDI.CMDialogOpen.FileName
            idx = newFreeFile()
            NewFileOpen(idx, fName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)
            fileOpen = True
            Dim n As Integer
            NEWFindHeading(idx, "[PIPE CONSTRAINT SETS]", n, False, False)
            ' A nonzero n from the heading search is treated as a file of the wrong kind. On
            ' success n is 0 and is passed on to the reader.
            If (n <> 0) Then
                fName = "This is not a valid Pipe Design Requirement file"
                ShowMessage(fName, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                ' Closed here because this early exit leaves the Try block normally, so the Catch
                ' clean-up does not run.
                NewFileClose(idx, Nothing, Nothing, Nothing, Nothing)
                Exit Sub
            End If

            Dim cm As CConstraintManager = PipeConstraints
            Call cm.ReadConstraintSetsFromFile(idx, n)
            cm.LoadConstraintList(LST_ConstraintDataSets, -2)
            cm = Nothing
            ' fileOpen is cleared before the close, so an exception from the close itself does not
            ' make the Catch close the same handle again.
            fileOpen = False
            NewFileClose(idx, Nothing, Nothing, Nothing, Nothing)

        Catch ex As Exception
            If fileOpen Then NewFileClose(idx, Nothing, Nothing, Nothing, Nothing)
            ShowMessage(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the grid's header and one row per constraint type: column 0 is the Apply check box,
    ''' 1 the name, 2 the value and 3 the units. Row 0 is the fixed header, so 6 constraint types
    ''' give 7 rows. RowData of each row keeps that type's ConstraintType value.
    ''' LoadContraintSetInfo, UpdatePreviousConstraintSet and the edit handlers use this value to
    ''' map a row back to its type, so this routine must run before any set is shown.
    ''' </summary>
    Private Sub LoadConstraintTypes()
        If EXE_Mode Then On Error Resume Next
        Dim c As Integer
        Dim r As Integer
        With GRD_ConstraintParams

            .TextMatrix(0, 0) = "Apply"
            .TextMatrix(0, 1) = "Constraint Name"
            .TextMatrix(0, 2) = "Value"
            .TextMatrix(0, 3) = "Units"
            .Rows = PipeConstraints.NumConstraintTypes + 1

            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftBottom
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftBottom

            For c = 0 To .Cols - 1
                .FixedAlignment(c) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            Next

            For r = 1 To PipeConstraints.NumConstraintTypes
                .TextMatrix(r, 1) = PipeConstraints.ConstraintTypeName(r)
                .RowData(r) = PipeConstraints.ConstraintType(r)
            Next

            .AutoSize(0)
            .AutoSize(1)
            .ColWidth(.Cols - 1) = 100
        End With

        SizeGridGeneric(GRD_ConstraintParams, 10, 0, False, False)
        ' Setting the units width again after SizeGridGeneric makes 100 the final width, whatever
        ' that routine applied.
        GRD_ConstraintParams.ColumnCollection.Item(3).Width = 100
    End Sub

    ''' <summary>
    ''' Shows the current constraint set in the grid. Rows are reset first: unchecked, check images
    ''' centred, values and units blanked. Then each parameter of the set marks its matching row.
    ''' With mvarCurrentConstraintSet at 0 only the reset happens.
    ''' </summary>
    Private Sub LoadContraintSetInfo()
        If EXE_Mode Then On Error Resume Next
        Dim r As Integer
        Dim c As Integer
        Dim p As Integer
        Dim CL As Integer
        With GRD_ConstraintParams
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, 1, 0, .Rows - 1, 0) = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, 2, .Rows - 1, 3) = ""
        End With
        If mvarCurrentConstraintSet > 0 Then
            With PipeConstraints.ConstraintSet(mvarCurrentConstraintSet)
                For c = 1 To .NumConstraintParams
                    ' r is the ConstraintType value for the parameter's type, the same kind of
                    ' value LoadConstraintTypes stored in RowData. It is therefore matched against
                    ' RowData, not used as a row number.
                    r = PipeConstraints.ConstraintType(.ConstraintType(c))

                    'Find row currently displaying this parameter
                    p = 0
                    ' Linear search where the first matching row wins. If no row holds the value,
                    ' p stays 0 and the parameter is not shown.
                    For CL = 1 To GRD_ConstraintParams.Rows - 1
                        If GRD_ConstraintParams.RowData(CL) = r Then
                            p = CL
                            Exit For
                        End If
                    Next CL

                    If p > 0 Then
                        GRD_ConstraintParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, p, 0, p, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                        GRD_ConstraintParams.TextMatrix(p, 2) = .ConstraintValue(c)
                        GRD_ConstraintParams.TextMatrix(p, 3) = .ConstraintUnits(c)

                    End If
                Next c
            End With
        End If
    End Sub

    ''' <summary>
    ''' Reads common size groups from a .dat file that has the [PIPE SIZE RANGES] heading and
    ''' rebuilds the group list. On Error Resume Next covers the whole routine, so a failure while
    ''' reading continues with the following statements instead of stopping.
    ''' </summary>
    Private Sub LoadPipeSizeRangeDataSet()
        On Error Resume Next
        Dim idx As Integer
        Dim fName As String

        If (DisplayOpenFileDialog("Load Common Size Group", "Data Files (*.dat)|*.dat|All Files (*.*)|*.*", ".dat", "*.dat", Me, Nothing) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
        ' Dialog errors are reported the same way as in LoadConstraintSet, and the load stops.
        If (Err.Number <> 0) Then
            Dim sErr As New StringBuilder
            sErr.AppendLine("The following error occurred while opening data file:")
            sErr.AppendLine()
            sErr.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(sErr, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        fName = FORMMDI.CMDialogOpen.FileName
        idx = newFreeFile()
        NewFileOpen(idx, fName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)
        Dim n As Integer
        NEWFindHeading(idx, "[PIPE SIZE RANGES]", n, False, False)
        If (n <> 0) Then
            fName = "This is not a valid Common Size Group file."
            ShowMessage(fName, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            FileClose(idx)
            Exit Sub
        End If

        ' The groups are read through ReadPipeSizeRangesFromFile, and LoadPipeSizeRangeList then
        ' shows the resulting PipeSizeRange contents.
        ReadPipeSizeRangesFromFile(idx, appNumbers.appNumberCurrent, 0)
        LoadPipeSizeRangeList(LST_PipeSizeRangeDataSets)
        NewFileClose(idx, Nothing, Nothing, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Reports whether LST_PipeSizes differs from the sizes stored for group rsIndex. The order
    ''' counts: the same sizes in a different order count as a change. Each list item has the form
    ''' "size, type". The text before the first comma is compared with MSize, and the trimmed text
    ''' after it with MType, so "4, STD" gives "4" and "STD". When the group list is empty or has no
    ''' selection, the result stays False and callers skip the write-back.
    ''' </summary>
    Private Function RangeSetChanged(rsIndex As Long) As Boolean
        RangeSetChanged = False
        With LST_PipeSizeRangeDataSets
            If .AFTList.Count = 0 Or .SelectedIndex = -1 Then
            Else
                ' A different count alone is enough, for example 5 stored sizes against 6 listed
                ' ones.
                If PipeSizeRange(rsIndex).NumDiscreteSizes <> LST_PipeSizes.AFTList.Count Then
                    RangeSetChanged = True
                Else
                    Dim n, j As Integer
                    With LST_PipeSizes
                        For n = 1 To .AFTList.Count
                            j = .AFTList.Item(n - 1).Name.IndexOf(",")
                            If (PipeSizeRange(rsIndex).DiscreteSizeList(n).MSize <> .AFTList.Item(n - 1).Name.Substring(0, j)) Then
                                RangeSetChanged = True
                                Exit For
                            End If
                            If (PipeSizeRange(rsIndex).DiscreteSizeList(n).MType <> .AFTList.Item(n - 1).Name.Substring(j + 1).Trim) Then
                                RangeSetChanged = True
                                Exit For
                            End If
                        Next
                    End With
                End If
            End If
        End With

    End Function

    ''' <summary>
    ''' Runs only when the material's Geometry is 4, the case this form handles as rectangular duct.
    ''' Two list entries count as one rectangle when their IDs are near equal with the same units
    ''' and each one's NonCylinder1 matches the other's NonCylinder2. After each removal the whole
    ''' scan restarts, because the list indices have shifted; the loop ends after a full pass that
    ''' removes nothing. The number removed is reported in one warning.
    ''' </summary>
    Private Sub RemoveDuplicateRectangles()
        Dim PipeSizeIndex, PipeTypeIndex1, PipeTypeIndex2, PipeIDIndex1, PipeIDIndex2 As Integer
        If EXE_Mode Then On Error Resume Next

        'Removes duplicate rectangles from list
        Dim Changed As Boolean
        Dim CommaPos As Integer
        Dim Count As Integer
        Dim dim2Index As Long
        Dim Shape As Integer
        Dim MatName As String = CMB_PipeMaterials.Text
        Shape = PipeMaterialList(GetMatNameIndex(MatName)).Geometry
        If (Shape <> 4) Then Exit Sub
        If (LST_PipeSizes.AFTList.Count = 0) Then Exit Sub

        Dim Msg As String
        Dim IndexSize1 As String
        Dim IndexSize2 As String
        Dim IndexType1 As String
        Dim IndexType2 As String
        Dim dim1Index As Long

        Dim CurCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        ' The previous cursor is saved so it can be put back after the scan at the end.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Changed = True
        Count = 0
        With LST_PipeSizes
            Do While Changed
                Changed = False
                For dim1Index = 1 To .AFTList.Count
                    CommaPos = .AFTList.Item(dim1Index - 1).Name.IndexOf(",")
                    IndexSize1 = .AFTList.Item(dim1Index - 1).Name.Substring(0, CommaPos)
                    IndexType1 = .AFTList.Item(dim1Index - 1).Name.Substring(CommaPos + 1).Trim
                    Call GetPipeMST(MatName, IndexSize1, IndexType1, PipeSizeIndex, PipeTypeIndex1, PipeIDIndex1)
                    ' The inner index runs down from the end of the list, so it only pairs each
                    ' entry with the entries after it and never with itself.
                    For dim2Index = .AFTList.Count To dim1Index + 1 Step -1
                        CommaPos = .AFTList.Item(dim2Index - 1).Name.IndexOf(",")
                        IndexSize2 = .AFTList.Item(dim2Index - 1).Name.Substring(0, CommaPos)
                        IndexType2 = .AFTList.Item(dim2Index - 1).Name.Substring(CommaPos + 1).Trim
                        Call GetPipeMST(MatName, IndexSize2, IndexType2, PipeSizeIndex, PipeTypeIndex2, PipeIDIndex2)
                        With PipeMaterialList(PipeSizeIndex).PipeSize(PipeTypeIndex1).PipeType(PipeIDIndex1)
                            If (NearRealNumbers(PipeMaterialList(PipeSizeIndex).PipeSize(PipeTypeIndex2).PipeType(PipeIDIndex2).ID, .ID, 0.99999)) Then
                                If (PipeMaterialList(PipeSizeIndex).PipeSize(PipeTypeIndex2).PipeType(PipeIDIndex2).IDUnits = .IDUnits) Then
                                    ' The dimensions are matched crosswise, so one rectangle and
                                    ' the same rectangle turned by 90 degrees count as duplicates.
                                    If (NearRealNumbers(PipeMaterialList(PipeSizeIndex).PipeSize(PipeTypeIndex2).PipeType(PipeIDIndex2).NonCylinder1, .NonCylinder2, 0.99999) And _
                                        PipeMaterialList(PipeSizeIndex).PipeSize(PipeTypeIndex2).PipeType(PipeIDIndex2).NonCylinder1Units = .NonCylinder2Units And _
                                        NearRealNumbers(PipeMaterialList(PipeSizeIndex).PipeSize(PipeTypeIndex2).PipeType(PipeIDIndex2).NonCylinder2, .NonCylinder1, 0.99999) And _
                                        PipeMaterialList(PipeSizeIndex).PipeSize(PipeTypeIndex2).PipeType(PipeIDIndex2).NonCylinder2Units = .NonCylinder1Units) Then
                                        'Deal with this dup rectangle
                                        If (PipeMaterialList(PipeSizeIndex).PipeSize(PipeTypeIndex2).PipeType(PipeIDIndex2).NonCylinder2 > .NonCylinder2) Then
                                            'remove the width
                                            LST_PipeSizes.AFTList.Remove(LST_PipeSizes.AFTList.Item(dim2Index - 1))
                                        Else
                                            'remove the height
                                            LST_PipeSizes.AFTList.Remove(LST_PipeSizes.AFTList.Item(dim1Index - 1))
                                        End If
                                        Changed = True
                                        Count = Count + 1
                                        Exit For
                                    End If
                                End If
                            End If
                        End With
                        ' After a removal both For loops are left, and the Do While loop starts a
                        ' fresh pass with the shifted indices.
                        If (Changed) Then Exit For
                    Next dim2Index
                    If (Changed) Then Exit For
                Next dim1Index
            Loop
        End With

        System.Windows.Forms.Cursor.Current = CurCursor

        ' The singular and plural wordings are chosen from the count: 1 gives "was 1 duplicate", 3
        ' gives "were 3 duplicate".
        If (Count > 0) Then
            If (Count = 1) Then
                Msg = "There was 1 duplicate duct size."
            Else
                Msg = "There were " & Count & " duplicate duct sizes."
            End If
            Msg = Msg & " All duplicates were removed from the common size group."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Renames the selected constraint set in PipeConstraints, in every pipe that refers to it by
    ''' name, and in the list. The old name is read before anything changes, because pipes are found
    ''' through it. Cancel or a blank name ends the routine without changes, and the new name is
    ''' trimmed.
    ''' </summary>
    Private Sub RenameConstraintSet()
        Dim Dlg As New NameForm
        Dim PipeIndex As Integer
        Dim ConstraintSetName As String
        Dim NewNameConstraintSet As String
        Dim previousBCIndex As Integer
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next
        If LST_ConstraintDataSets.SelectedIndex < 0 Then Exit Sub

        With Dlg
            .Text = "Rename Design Requirement"
            .LBL_Header.Text = "Design Requirement Name:"
            With .TXT_Name
                .Text = LST_ConstraintDataSets.AFTListSelectedNameText
                .Select(0, .Text.Length)
            End With
            If (.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Or String.IsNullOrWhiteSpace(Dlg.TXT_Name.Text)) Then Exit Sub
            ConstraintSetName = LST_ConstraintDataSets.AFTListSelectedNameText
            NewNameConstraintSet = Dlg.TXT_Name.Text.Trim
        End With

        Index = LST_ConstraintDataSets.AFTListSelectedValue

        PipeConstraints.ConstraintSet(Index).SetName = NewNameConstraintSet
        'Rename any pipes using that set
        For PipeIndex = 1 To MaxPipeIndex
            With PipeObj(PipeIndex)
                ' A result above 0 means the pipe carries a constraint under the old name, at that
                ' position.
                previousBCIndex = .GetConstraintIndexForPipe(ConstraintSetName)
                If previousBCIndex > 0 Then
                    .RenameConstraint(previousBCIndex, NewNameConstraintSet)
                End If
            End With
        Next

        LST_ConstraintDataSets.AFTListChangeNameText(LST_ConstraintDataSets.SelectedIndex, NewNameConstraintSet)

    End Sub

    ''' <summary>
    ''' Renames the selected common size group. Pipes refer to a group only through
    ''' PipeSizeRangeName, so every pipe that has the old name gets the new one to keep the link.
    ''' Cancel or a blank name leaves everything as it was, and the new name is trimmed.
    ''' </summary>
    Private Sub RenamePipeSizeRangeDataSet()
        Dim Dlg As New NameForm
        Dim PipeIndex As Integer
        Dim PipeRangeName As String
        Dim NewNamePipeRangeSet As String
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next
        If LST_PipeSizeRangeDataSets.SelectedIndex < 0 Then Exit Sub

        With Dlg
            .Text = "Rename Common Size Group"
            .LBL_Header.Text = "Common Size Grpup Name:"
            With .TXT_Name
                .Text = LST_PipeSizeRangeDataSets.AFTListSelectedNameText
                .Select(0, .Text.Length)
            End With
            If (.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Or String.IsNullOrWhiteSpace(Dlg.TXT_Name.Text)) Then Exit Sub
            PipeRangeName = LST_PipeSizeRangeDataSets.AFTListSelectedNameText
            NewNamePipeRangeSet = Dlg.TXT_Name.Text.Trim
        End With

        ' The array slot comes from the selected item's value, not from its position in the list.
        Index = LST_PipeSizeRangeDataSets.AFTListSelectedValue
        PipeSizeRange(Index).Name = NewNamePipeRangeSet
        'Rename any pipes using that set
        For PipeIndex = 1 To MaxPipeIndex
            If PipeObj(PipeIndex).PipeSizeRangeName = PipeRangeName Then
                PipeObj(PipeIndex).PipeSizeRangeName = NewNamePipeRangeSet
            End If
        Next

        LST_PipeSizeRangeDataSets.AFTListChangeNameText(LST_PipeSizeRangeDataSets.SelectedIndex, NewNamePipeRangeSet)

    End Sub

    ''' <summary>
    ''' Puts back the copies taken by SaveCurrentPipeParameters when the form is cancelled. The
    ''' array is re-created at the saved count, so groups added in this session are dropped, and
    ''' each saved entry is put back in its slot. When the saved count is 0, only the count is
    ''' restored. The saved constraint manager is given back through RestoreConstraintManager and
    ''' then released.
    ''' </summary>
    Private Sub RestorePipeParameters()
        Dim i As Integer
        NumberOfProjectPipeSizeRanges = SaveNumberOfProjectPipeSizeRanges
        If NumberOfProjectPipeSizeRanges > 0 Then
            ReDim PipeSizeRange(NumberOfProjectPipeSizeRanges)
        End If
        For i = 1 To NumberOfProjectPipeSizeRanges
            PipeSizeRange(i) = SavePipeSizeRange(i)
        Next
        PipeConstraints.RestoreConstraintManager(SavePipeConstraints)
        SavePipeConstraints = Nothing

    End Sub

    ''' <summary>
    ''' Writes constraint sets to a .dat file. An Index of 0 writes only the selected set, and any
    ''' other value writes every set. The grid is written back into the current set first, so the
    ''' file holds what is on screen. Sets are numbered from 1 in the file: saving only set 3 writes
    ''' it as set 1 under "Number Design Requirements =1", and saving all of 5 sets writes a count
    ''' of 5.
    ''' </summary>
    Private Sub SaveConstraintSet(Index As Integer)
        'Save region data
        On Error Resume Next
        Dim fName As String
        Dim TempStr As String
        Dim FirstIndex As Integer
        Dim LastIndex As Integer
        Dim FileIndex As Integer

        'save previous constrain set
        If mvarCurrentConstraintSet > 0 Then Call UpdatePreviousConstraintSet()

        ' Saving one set needs a selection; saving all does not, and with no sets it writes a
        ' count of 0 and no set entries.
        If (LST_ConstraintDataSets.SelectedIndex = -1) And Index = 0 Then Exit Sub
        If (DisplaySaveFileDialog("Save Design Requirements", "Data Files (*.dat)|*.dat|All Files (*.*)|*.*", ".dat", "*.dat", Me, Nothing, True) = Windows.Forms.DialogResult.Cancel) Then Exit Sub

        ' On Error Resume Next is active, so any error left by the save dialog shows up here in
        ' Err and is reported before any file is opened.
        If (Err.Number <> 0) Then
            Dim sErr As New StringBuilder
            sErr.AppendLine("The following error occurred while saving data:")
            sErr.AppendLine()
            sErr.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(sErr, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        fName = FORMMDI.CMDialogSave.FileName
        If Index = 0 Then
            FirstIndex = LST_ConstraintDataSets.AFTListSelectedValue
            LastIndex = FirstIndex
        Else
            FirstIndex = 1
            LastIndex = PipeConstraints.NumConstraintSets
        End If

        FileIndex = FreeFile()
        FileOpen(FileIndex, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        PrintLine(FileIndex, AFTAppNameVer & " Design Requirements")
        ' LoadConstraintSet searches for this heading, so a file saved here can be loaded again.
        PrintLine(FileIndex, "[PIPE CONSTRAINT SETS]")
        TempStr = "Number Design Requirements =" & (LastIndex - FirstIndex + 1)
        PrintLine(FileIndex, TempStr)
        Dim i As Integer
        Dim SetNum As Integer
        For i = FirstIndex To LastIndex
            SetNum = i - FirstIndex + 1
            PipeConstraints.WriteConstraintSet(i, FileIndex, SetNum)
        Next

        FileClose(FileIndex)

    End Sub

    ''' <summary>
    ''' Copies the size-group count and entries and a copy of the constraint manager into the Save
    ''' fields, so that Cancel can restore them. It is called once, at the end of the Load handler.
    ''' </summary>
    Private Sub SaveCurrentPipeParameters()
        Dim i As Integer
        SaveNumberOfProjectPipeSizeRanges = NumberOfProjectPipeSizeRanges
        If NumberOfProjectPipeSizeRanges > 0 Then
            ReDim SavePipeSizeRange(NumberOfProjectPipeSizeRanges)
        End If
        For i = 1 To NumberOfProjectPipeSizeRanges
            SavePipeSizeRange(i) = PipeSizeRange(i)
        Next
        SavePipeConstraints = New CConstraintManager
        PipeConstraints.StoreConstraintManager(SavePipeConstraints, -1)
    End Sub

    ''' <summary>
    ''' Writes common size groups to a .dat file with the same rule as SaveConstraintSet: an Index
    ''' of 0 writes only the selected group, any other value writes groups 1 through
    ''' NumberOfProjectPipeSizeRanges. After a title line, the contents of the file are written by
    ''' SavePipeOptParameters for that index range.
    ''' </summary>
    Private Sub SavePipeSizeRangeDataSet(Index As Integer)
        On Error Resume Next

        Dim fName As String
        Dim LastIndex As Long
        Dim FirstIndex As Long
        Dim FileIndex As Integer

        If (LST_PipeSizeRangeDataSets.SelectedIndex = -1) And Index = 0 Then Exit Sub
        If (DisplaySaveFileDialog("Save Common Size Group", "Data Files (*.dat)|*.dat|All Files (*.*)|*.*", ".dat", "*.dat", Me, Nothing, True) = Windows.Forms.DialogResult.Cancel) Then Exit Sub

        If (Err.Number <> 0) Then
            Dim sErr As New StringBuilder
            sErr.AppendLine("The following error occurred while saving data:")
            sErr.AppendLine()
            sErr.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(sErr, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        fName = FORMMDI.CMDialogSave.FileName
        If Index = 0 Then
            FirstIndex = LST_PipeSizeRangeDataSets.AFTListSelectedValue
            LastIndex = FirstIndex
        Else
            FirstIndex = 1
            LastIndex = NumberOfProjectPipeSizeRanges
        End If

        'Get a new free file
        FileIndex = FreeFile()

        FileOpen(FileIndex, FORMMDI.CMDialogSave.FileName, OpenMode.Output)

        PrintLine(FileIndex, AFTAppNameVer & " Pipe Size Range Set")
        Call SavePipeOptParameters(FileIndex, FirstIndex, LastIndex, 0, 0)

        FileClose(FileIndex)

    End Sub

    ''' <summary>
    ''' For each grid row, stores 1 in the data of the units column when the row is checked, or when
    ''' it has both a value and units; otherwise it stores 0. For example, an unchecked row with a
    ''' value and units still gets 1. It runs after load and after each grid edit other than column
    ''' 1.
    ''' </summary>
    Private Sub SetConstraintComboBoxIndices()
        Dim c, r As Long
        With GRD_ConstraintParams
            c = 3

            For r = 1 To .Rows - 1
                If (Not String.IsNullOrEmpty(.TextMatrix(r, 2)) And Not String.IsNullOrEmpty(.TextMatrix(r, 3))) Or (.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked) Then
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, r, c) = 1
                Else
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, r, c) = 0
                End If
            Next r

        End With
    End Sub

    ''' <summary>
    ''' Enables delete, rename, save and save all only when the list on the active tab has a
    ''' selection. Load is not changed here, so it stays available even with an empty list.
    ''' </summary>
    Private Sub ToolbarEnableItems()
        If TAB_ConstraintSets.IsSelected Then
            If (LST_ConstraintDataSets.SelectedIndex >= 0) Then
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
        ElseIf TAB_SizeRangeSets.IsSelected Then
            If (LST_PipeSizeRangeDataSets.SelectedIndex >= 0) Then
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

    ''' <summary>
    ''' Rebuilds the current constraint set from the grid. The set's parameters are cleared, then
    ''' one parameter is added for each row that is checked and has both a value and units. A
    ''' checked row that lacks either is dropped.
    ''' </summary>
    Private Sub UpdatePreviousConstraintSet()
        If EXE_Mode Then On Error Resume Next
        Dim ConstraintSetIndex As Integer
        Dim r As Integer

        ' Rows below 2 means only the header row exists, so there is nothing to read.
        If (GRD_ConstraintParams.Rows < 2) Then Exit Sub
        If (mvarCurrentConstraintSet = 0) Then Exit Sub

        PipeConstraints.ConstraintSet(mvarCurrentConstraintSet).ClearConstraintParams()

        With GRD_ConstraintParams
            For r = 1 To .Rows - 1
                If (.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked) Then
                    If (Not String.IsNullOrEmpty(.TextMatrix(r, 2)) And Not String.IsNullOrEmpty(.TextMatrix(r, 3))) Then
                        With PipeConstraints.ConstraintSet(mvarCurrentConstraintSet)
                            ' RowData gives the type value stored by LoadConstraintTypes, and
                            ' column 1 gives the name; the value text from column 2 is converted
                            ' to Single.
                            ConstraintSetIndex = .AddConstraintParam(CInt(GRD_ConstraintParams.RowData(r)), GRD_ConstraintParams.TextMatrix(r, 1), CSingle(GRD_ConstraintParams.TextMatrix(r, 2), False, False), GRD_ConstraintParams.TextMatrix(r, 3))
                        End With
                    End If
                End If
            Next r
        End With

    End Sub

    ''' <summary>
    ''' Writes LST_PipeSizes back into the group whose index is in the Tag of
    ''' LST_PipeSizeRangeDataSets. This is the group last shown, which during a selection change is
    ''' not yet the newly selected one. When RangeSetChanged finds the list the same as the stored
    ''' sizes, nothing in the group is touched. Otherwise the group is reset and filled from the
    ''' options, the material combo and the parsed list, with the rectangle clean-up done first for
    ''' geometry 4.
    ''' </summary>
    Private Sub UpdatePreviousPipeSizeRangeDataSet()
        If EXE_Mode Then On Error Resume Next

        Dim ESG As Integer
        Dim i As Long
        Dim j As Integer
        Dim rangeSetIndex As Long

        If LST_PipeSizeRangeDataSets.AFTList.Count < 1 Then Exit Sub

        ' The Tag holds the array slot set by SelectedIndexChanged, or -1 when no group is shown.
        rangeSetIndex = CLong(CStr(LST_PipeSizeRangeDataSets.Tag), False)
        If Not RangeSetChanged(rangeSetIndex) Then Exit Sub

        'Update data
        With PipeSizeRange(rangeSetIndex)

            .Material = "None"
            .NumDiscreteSizes = 0
            ' The old size list is dropped before the new one is built, so no stale entries
            ' survive a shorter list.
            .DiscreteSizeList = Nothing

            'Get pipe material and variation
            '-------------------------------
            If OPT_RangeSet_Discrete.Checked Then
                ' 0 is the discrete variation and 1 the continuous one, the same values
                ' SelectedIndexChanged reads back to set the option buttons.
                .DiameterVariation = 0
            Else
                .DiameterVariation = 1
            End If
            .Material = CMB_PipeMaterials.Text

            'Get material list
            '-----------------
            ESG = PipeMaterialList(GetMatNameIndex(.Material)).Geometry
            If (ESG = 4) Then
                'Remove duplicate rectangles
                Call RemoveDuplicateRectangles()
                ValidDuctSizeRange()

            End If
            .NumDiscreteSizes = LST_PipeSizes.AFTList.Count
            If .NumDiscreteSizes > 0 Then
                ReDim .DiscreteSizeList(.NumDiscreteSizes)
                For i = 1 To .NumDiscreteSizes
                    ' Geometry is assigned only inside this loop, so it changes only when the list
                    ' holds at least one size.
                    .Geometry = ESG
                    With .DiscreteSizeList(i)
                        ' Each "size, type" item is split at the first comma, the same split
                        ' RangeSetChanged uses.
                        j = LST_PipeSizes.AFTList.Item(i - 1).Name.IndexOf(",")
                        .MSize = LST_PipeSizes.AFTList.Item(i - 1).Name.Substring(0, j)
                        .MType = LST_PipeSizes.AFTList.Item(i - 1).Name.Substring(j + 1).Trim
                        ' The group is named in full here, because the inner With targets the size
                        ' entry; diameters are stored in feet.
                        .TrueDiameter = GetMaterialID_Feet(PipeSizeRange(rangeSetIndex).Material, .MSize, .MType)
                        If (ESG = 4) Then
                            'duct width
                            .TrueDuctWidth = GetMaterialDuctWidth_Feet(PipeSizeRange(rangeSetIndex).Material, .MSize, .MType)
                            .TrueDuctHeight = GetMaterialDuctHeight_Feet(PipeSizeRange(rangeSetIndex).Material, .MSize, .MType)
                        End If
                    End With
                Next
            End If

            'Set ductHxW if duct
            If .Geometry = 4 Then
                SetupDuctDiscreteSizes(.Name)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Checks rectangular duct lists (geometry 4) for missing width and height pairs. The distinct
    ''' widths (NonCylinder1) and heights (NonCylinder2), in feet, are collected across the list.
    ''' Each pair of a distinct width and a distinct height with the width at least the height must
    ''' appear in some entry. Example: entries 20x10 and 30x20 give widths {20, 30} and heights {10,
    ''' 20}; 20x20 and 30x10 are missing and are listed. The list itself is never changed.
    ''' </summary>
    Private Sub ValidDuctSizeRange()
        Dim ESG As Integer
        Dim dim1 As Single
        Dim dim2 As Single
        Dim dim1List() As Single
        Dim dim2List() As Single
        ' The Used arrays are filled from index 1; nDim1 and nDim2 count the distinct values and
        ' each new value grows its array by one.
        Dim dim1Used(1) As Single
        Dim dim2Used(1) As Single
        Dim dimUsed As Boolean
        Dim PipeMaterial As String
        Dim dim1Index As Integer
        Dim PipeSizeIndexI As Integer
        Dim PipeTypeIndexI As Integer
        Dim PipeIDIndexJ As Integer
        Dim dim1String As String
        Dim dim2String As String
        Dim j As Integer
        Dim i As Integer
        Dim nDim1 As Integer
        Dim nDim2 As Integer
        Dim n As Integer
        Dim invSizes() As String
        Dim Dim1Inch As Single
        Dim Dim2Inch As Single
        Dim curCursor As System.Windows.Forms.Cursor

        ReDim invSizes(1)

        PipeMaterial = CMB_PipeMaterials.Text
        ESG = PipeMaterialList(GetMatNameIndex(PipeMaterial)).Geometry
        If (ESG <> 4) Then Exit Sub
        If LST_PipeSizes.AFTList.Count = 0 Then Exit Sub

        curCursor = System.Windows.Forms.Cursor.Current()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        nDim1 = 0
        nDim2 = 0
        ' dim1List and dim2List keep each entry's own width and height by list position, for the
        ' pair test below.
        ReDim dim1List(LST_PipeSizes.AFTList.Count)
        ReDim dim2List(LST_PipeSizes.AFTList.Count)

        For dim1Index = 1 To LST_PipeSizes.AFTList.Count
            With LST_PipeSizes
                i = .AFTList.Item(dim1Index - 1).Name.IndexOf(",")
                dim1String = .AFTList.Item(dim1Index - 1).Name.Substring(0, i)
                dim2String = .AFTList.Item(dim1Index - 1).Name.Substring(i + 1).Trim
            End With
            Call GetPipeMST(PipeMaterial, dim1String, dim2String, PipeSizeIndexI, PipeTypeIndexI, PipeIDIndexJ)
            ' Entries whose material, size and type lookup gives a zero index are skipped, and
            ' their slots in dim1List and dim2List stay 0.
            If PipeSizeIndexI > 0 And PipeTypeIndexI > 0 And PipeIDIndexJ > 0 Then

                dimUsed = False
                With PipeMaterialList(PipeSizeIndexI).PipeSize(PipeTypeIndexI).PipeType(PipeIDIndexJ)
                    dim1 = .NonCylinder1 * Convert_To_Feet(.NonCylinder1Units)
                    dim1List(dim1Index) = dim1
                End With

                For i = 1 To nDim1
                    ' A width within the NearRealNumbers tolerance of one already seen counts as
                    ' the same width, so values that differ only by rounding are not listed twice.
                    If (NearRealNumbers(dim1, dim1Used(i), 0.99999)) Then
                        dimUsed = True
                        Exit For
                    End If
                Next

                If (Not dimUsed) Then
                    nDim1 = nDim1 + 1
                    ReDim Preserve dim1Used(nDim1)
                    With PipeMaterialList(PipeSizeIndexI).PipeSize(PipeTypeIndexI).PipeType(PipeIDIndexJ)
                        dim1Used(nDim1) = dim1
                    End With
                End If

                dimUsed = False
                With PipeMaterialList(PipeSizeIndexI).PipeSize(PipeTypeIndexI).PipeType(PipeIDIndexJ)
                    dim2 = .NonCylinder2 * Convert_To_Feet(.NonCylinder2Units)
                    dim2List(dim1Index) = dim2
                End With

                For i = 1 To nDim2
                    If (NearRealNumbers(dim2, dim2Used(i), 0.99999)) Then
                        dimUsed = True
                        Exit For
                    End If
                Next

                If (Not dimUsed) Then
                    nDim2 = nDim2 + 1
                    ReDim Preserve dim2Used(nDim2)
                    With PipeMaterialList(PipeSizeIndexI).PipeSize(PipeTypeIndexI).PipeType(PipeIDIndexJ)
                        dim2Used(nDim2) = dim2
                    End With
                End If
            End If
        Next dim1Index

        n = 0
        For i = 1 To nDim1
            For j = 1 To nDim2
                ' Only pairs with the width at least the height are required, so a pair and its
                ' swapped form are not both demanded.
                If (dim1Used(i) >= dim2Used(j)) Then
                    dimUsed = False
                    For dim1Index = 1 To LST_PipeSizes.AFTList.Count
                        If (NearRealNumbers(dim1List(dim1Index), dim1Used(i), 0.99999) And NearRealNumbers(dim2List(dim1Index), dim2Used(j), 0.99999)) Then
                            dimUsed = True
                            Exit For
                        End If
                    Next dim1Index
                    If Not dimUsed Then
                        'Duct size combo not used in any pipe
                        n = n + 1
                        ReDim Preserve invSizes(n)
                        ' Values are kept in feet and converted to the preferred unit in slot 10
                        ' of ParameterData.PreferredUnits for display; that unit name also ends
                        ' the line.
                        Dim1Inch = dim1Used(i) * GetConversionFactor(10, "feet", ParameterData.PreferredUnits(10))
                        Dim2Inch = dim2Used(j) * GetConversionFactor(10, "feet", ParameterData.PreferredUnits(10))
                        invSizes(n) = "Width= " & FormatStandard(Dim1Inch, True) & " x Height= " & FormatStandard(Dim2Inch, True) & " " & ParameterData.PreferredUnits(10)
                    End If
                End If
            Next
        Next

        ' The cursor is restored before the dialog so the user does not see a wait cursor while
        ' reading it.
        System.Windows.Forms.Cursor.Current = curCursor

        If n > 0 Then
            With New InfoForm
                If .HelpTopic = 0 Then .HelpTopic = 2522
                .Text = "Missing Required Duct Sizes"
                .LBL_Header.Text = "Missing Duct Size Combinations That Must Be Added"
                With .LST_Info
                    .AFTListAdd("The duct size combinations shown below do not exist in the current")
                    .AFTListAdd("common size group '" & LST_PipeSizeRangeDataSets.AFTListSelectedNameText & "'.")
                    .AFTListAdd("These duct sizes must be added before you can use this common size group in")
                    .AFTListAdd("an actual sizing run.")
                    .AFTListAdd("")
                End With
                For dim1Index = 1 To n
                    .LST_Info.AFTListAdd(invSizes(dim1Index))
                Next
                .ShowDialog(Me)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Restores the size groups and constraint sets copied at load. The pipe backup is restored
    ''' only when a delete changed pipes in this session. Both happen before the form closes with a
    ''' Cancel result.
    ''' </summary>
    Private Sub BTN_Cancel_Click(sender As Object, e As EventArgs) Handles BTN_Cancel.Click
        Call RestorePipeParameters()
        If ItemsDeleted Then
            ObjectBackup.RestoreObjects(backupEnum.backupPipes)
        End If
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the material combo, the constraint grid and both set lists. It shows the first size
    ''' group and the selected constraint set, then copies the data for Cancel.
    ''' </summary>
    Private Sub PipeOptimizationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        SetFonts(Me)
        mDeleteSet.Image = My.Resources.aft16_Delete
        mRenameSet.Image = My.Resources.aft16_Label_Rename
        mSaveSet.Image = My.Resources.tl_Common_1004_save
        mSaveAllSets.Image = My.Resources.SaveAs
        mLoadSets.Image = My.Resources.aft16_load2
        Dim bmp As Bitmap = My.Resources.ArrowDown
        ' Pixels of exactly this colour in the arrow image become transparent, so the shared
        ' bitmap blends into both buttons.
        bmp.MakeTransparent(Color.FromArgb(212, 208, 200))
        BTN_EditConstraintSet.Image = bmp
        BTN_EditConstraintSet.ImageAlign = ContentAlignment.MiddleRight
        BTN_EditRangeSet.Image = bmp
        BTN_EditRangeSet.ImageAlign = ContentAlignment.MiddleRight

        ItemsDeleted = False
        ' Errors are skipped only from this statement on, so the image set-up above it is not
        ' covered.
        If EXE_Mode Then On Error Resume Next

        ' In the viewer version OK is hidden and a read-only label is shown, so changes can't be
        ' committed with OK.
        If ViewerVersion Then
            Me.BTN_OK.Visible = False
            Me.LBL_ReadOnly.Visible = True
        End If

        'Set up list of pipe materials
        Dim idx As Integer
        Dim Indx As Long
        With CMB_PipeMaterials
            .BindStart()
            For idx = 1 To NumberOfPipeMaterials
                ' Only materials of geometry 0, 3 or 4 are offered; any other geometry skips to
                ' the next material. Each item's value is the material's index in
                ' PipeMaterialList.
                Select Case PipeMaterialList(idx).Geometry
                    Case 0
                    Case 3
                    Case 4

                    Case Else
                        Continue For
                End Select
                .AFTListAdd(PipeMaterialList(idx).Name, idx)
            Next
            .BindEnd()
        End With

        'If there is a default material, use it
        If Not EmptyString(ParameterData.DefaultMaterial) Then
            Indx = Change_ComboBox_ListIndex(CMB_PipeMaterials, ParameterData.DefaultMaterial, False, False, False)
        End If

        'Test if material found; if not use the first one.
        If Indx = 0 And NumberOfPipeMaterials > 0 Then
            CMB_PipeMaterials.SelectedIndex = 0
        End If

        'Initialize for size ranges
        LoadConstraintTypes()

        Call LoadPipeSizeRangeList(LST_PipeSizeRangeDataSets)

        ' Set before the first group is selected, so that selection gets past the Loaded check in
        ' SelectedIndexChanged and fills the size list.
        Loaded = True

        If (LST_PipeSizeRangeDataSets.Items.Count > 0) Then
            LST_PipeSizeRangeDataSets.SelectedIndex = 0
        End If

        With PipeConstraints
            .LoadConstraintList(LST_ConstraintDataSets, -2)
        End With

        ' Calling the handler directly sets mvarCurrentConstraintSet, the grid contents and the
        ' show options from the list's current selection.
        LST_ConstraintDataSets_SelectedIndexChanged(LST_ConstraintDataSets, New EventArgs())
        Call SetConstraintComboBoxIndices()

        ' The copy for Cancel is taken after everything is loaded and before the user can edit.
        Call SaveCurrentPipeParameters()

        'set discrete default
        OPT_RangeSet_Discrete.Checked = True

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Creates a new constraint set from a name the user enters, adds it to the list and makes it
    ''' current with an empty grid. The set on screen is written back first, so its edits are not
    ''' lost when the grid is cleared.
    ''' </summary>
    Private Sub BTN_CreateConstraintSet_Click(sender As Object, e As EventArgs) Handles BTN_CreateConstraintSet.Click
        Dim Dlg As New NameForm
        Dim idx As Integer

        If EXE_Mode Then On Error Resume Next

        'save previous constrain set
        If mvarCurrentConstraintSet > 0 Then Call UpdatePreviousConstraintSet()

        With Dlg
            .Text = "New Design Requirement Name"
            .LBL_Header.Text = "Design Requirement Name:"

            If (.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
        End With

        ' Zeroing the current set before clearing the grid keeps the blank grid from being written
        ' into the previous set if the selection below raises the update.
        mvarCurrentConstraintSet = 0
        LoadContraintSetInfo()

        Dim cm As CConstraintManager
        cm = PipeConstraints
        With cm
            ' CreateConstraintSet returns the new set's index, which becomes the list item's
            ' value, as for loaded sets.
            idx = .CreateConstraintSet(Dlg.TXT_Name.Text.Trim)
            LST_ConstraintDataSets.AFTListAdd(.ConstraintSet(idx).SetName, idx)
        End With
        cm = Nothing
        LST_ConstraintDataSets.AFTListSetSelectedItem(idx, True)
        ' Set directly, so the new set is current whether or not the selection above raised
        ' SelectedIndexChanged.
        mvarCurrentConstraintSet = idx
    End Sub

    ''' <summary>
    ''' Appends a new common size group, with a name the user enters, at index count + 1. It starts
    ''' as discrete, with the current material, no sizes, "NA" cost descriptions and one "%ALL%"
    ''' cost database entry. The group is then selected and shown. Cancel or a blank name leaves the
    ''' array unchanged.
    ''' </summary>
    Private Sub BTN_CreatePipeSizeRangeDataSet_Click(sender As Object, e As EventArgs) Handles BTN_CreatePipeSizeRangeDataSet.Click
        Dim Dlg As New NameForm
        Dim idx As Integer

        If EXE_Mode Then On Error Resume Next

        With Dlg
            .Text = "New Common Size Group Name"
            .LBL_Header.Text = "Common Size Group Name:"
            If (.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
            If Dlg.TXT_Name.Text.Trim = "" Then Exit Sub

            'Add pipe size range data set
            NumberOfProjectPipeSizeRanges = NumberOfProjectPipeSizeRanges + 1

            ' ReDim Preserve keeps the existing groups in slots 1 to count - 1, and the new slot
            ' gets the name next.
            ReDim Preserve PipeSizeRange(NumberOfProjectPipeSizeRanges)

            PipeSizeRange(NumberOfProjectPipeSizeRanges).Name = Dlg.TXT_Name.Text.Trim
            LST_PipeSizeRangeDataSets.AFTListAdd(PipeSizeRange(NumberOfProjectPipeSizeRanges).Name, NumberOfProjectPipeSizeRanges)
        End With

        With PipeSizeRange(NumberOfProjectPipeSizeRanges)

            'get pipe material and variation
            .Material = CMB_PipeMaterials.Text
            .DiameterVariation = 0 'Descrete

            'Get material list
            .NumDiscreteSizes = 0

            .PipeCostDBDesc = "NA"
            .AddLossCostDBDesc = "NA"
            .FlangeCostDBDesc = "NA"

            ' The cost database list is cleared before "%ALL%" is added, so the new group holds
            ' only that one entry.
            Call ClearAllRangeSetCostDBs(NumberOfProjectPipeSizeRanges)
            AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, "%ALL%")

            'Update list
            idx = Find_ListBox_ListIndex(LST_PipeSizeRangeDataSets, .Name, False, False)
        End With

        LST_PipeSizeRangeDataSets.AFTListSetSelectedItem(idx, True)
        ' Running the handler again after the selection is harmless for the new group. Its Tag is
        ' already set, but RangeSetChanged sees 0 stored sizes and 0 listed sizes and skips the
        ' write-back.
        LST_PipeSizeRangeDataSets_SelectedIndexChanged(LST_PipeSizeRangeDataSets, New EventArgs())
        Call FillPipeRangeSetCostInfo(LST_CostsInfo, NumberOfProjectPipeSizeRanges)

        With LST_PipeSizeRangeDataSets

        End With

    End Sub

    ''' <summary>
    ''' Opens the shared context menu under the button, only while the constraint tab is active. The
    ''' menu items are enabled first to match that tab's selection.
    ''' </summary>
    Private Sub BTN_EditConstraintSet_Click(sender As Object, e As EventArgs) Handles BTN_EditConstraintSet.Click
        If (TAB_ConstraintSets.IsSelected) Then
            ToolbarEnableItems()
            mEditRangeAndConstraint.Show(CType(sender, Control), 0, CType(sender, Button).Height)
        End If

    End Sub

    ''' <summary>
    ''' Runs the clicked menu action for the active tab, matching the item by Name. For the save
    ''' actions, 0 saves only the selected set and 1 saves all sets.
    ''' </summary>
    Private Sub mEditRangeAndConstraint_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mEditRangeAndConstraint.ItemClicked
        Dim action As String

        If (SSTab.SelectedTab Is TAB_SizeRangeSets) Then
            action = e.ClickedItem.Name
            If (action = mDeleteSet.Name) Then
                Call DeletePipeSizeRangeDataSet()
            ElseIf (action = mRenameSet.Name) Then
                Call RenamePipeSizeRangeDataSet()
            ElseIf (action = mSaveSet.Name) Then
                Call SavePipeSizeRangeDataSet(0)
            ElseIf (action = mSaveAllSets.Name) Then
                Call SavePipeSizeRangeDataSet(1)
            ElseIf (action = mLoadSets.Name) Then
                Call LoadPipeSizeRangeDataSet()
            End If


        ElseIf (SSTab.SelectedTab Is TAB_ConstraintSets) Then
            action = e.ClickedItem.Name
            If (action = mDeleteSet.Name) Then
                Call DeleteConstraintSet()
            ElseIf (action = mRenameSet.Name) Then
                Call RenameConstraintSet()
            ElseIf (action = mSaveSet.Name) Then
                Call SaveConstraintSet(0)
            ElseIf (action = mSaveAllSets.Name) Then
                Call SaveConstraintSet(1)
            ElseIf (action = mLoadSets.Name) Then
                Call LoadConstraintSet()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Same as BTN_EditConstraintSet_Click, for the size group tab.
    ''' </summary>
    Private Sub BTN_EditRangeSet_Click(sender As Object, e As EventArgs) Handles BTN_EditRangeSet.Click
        If (TAB_SizeRangeSets.IsSelected) Then
            ToolbarEnableItems()
            mEditRangeAndConstraint.Show(CType(sender, Control), 0, CType(sender, Button).Height)
        End If

    End Sub

    Private Sub BTN_Help_Click(sender As Object, e As EventArgs) Handles BTN_Help.Click
        Call Get_Help(2502)
    End Sub

    ''' <summary>
    ''' Writes both editors back, then checks the data before closing with OK. Every size group must
    ''' hold at least 2 sizes: a group with 1 stops the close and switches to the size tab.
    ''' ClearOutputWindows may report through BeingUsed that output is in use, which also keeps the
    ''' form open. On success the pipe and junction backups are released, the model is marked as not
    ''' saved, and the copy of the constraints is dropped.
    ''' </summary>
    Private Sub BTN_OK_Click(sender As Object, e As EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim T As String
        Dim BeingUsed As Boolean


        If (mvarCurrentConstraintSet > 0) Then Call UpdatePreviousConstraintSet()

        ' A Tag above 0 means a size group is on screen; -1 means none is.
        If (LST_PipeSizeRangeDataSets.Tag > 0) Then
            Call UpdatePreviousPipeSizeRangeDataSet()
        End If

        'Test if any range sets have less than 2 pipes
        For i = 1 To NumberOfProjectPipeSizeRanges
            With PipeSizeRange(i)
                If (.NumDiscreteSizes < 2) Then
                    T = "Common Size Groups must have at least 2 pipes"
                    ShowMessage(T, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Me.SSTab.SelectedTab = Me.TAB_SizeRangeSets
                    Exit Sub
                End If
            End With
        Next
        Call ClearOutputWindows(False, True, True, BeingUsed, False)
        If BeingUsed Then Exit Sub

        If (ItemsDeleted) Then
            ObjectBackup.ReleaseObjects(backupEnum.backupPipes)
        End If

        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

        If (ItemsDeleted) Then
            ObjectBackup.ReleaseObjects(backupEnum.backupJunctions)
        End If

        SavePipeConstraints = Nothing

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens PipeSizeSelectionForm for the current material with the listed sizes preloaded. Each
    ''' item's value is the inner diameter in feet times 10000, converted with CInt, so 0.5 ft
    ''' becomes 5000. On OK the size list is replaced by the dialog's list. The group itself is
    ''' updated only at the next write-back.
    ''' </summary>
    Private Sub BTN_SelectPipes_Click(sender As Object, e As EventArgs) Handles BTN_SelectPipes.Click
        Dim Dlg As New PipeSizeSelectionForm

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim j As Integer
        Dim materialSizeName As String
        Dim materialTypeName As String
        Dim T As String
        Dim MatName As String
        Dim DiaFt As Single
        ' Sizes are looked up by material name, so a material must be selected first.
        If (CMB_PipeMaterials.Text = "" Or CMB_PipeMaterials.SelectedIndex = -1) Then
            T = "You must first choose a pipe material."
            ShowMessage(T, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Dim sf As Integer = 10000
        MatName = CMB_PipeMaterials.Text
        With Dlg
            .MaterialName = MatName
            .LBL_ConstraintName.Text = LST_PipeSizeRangeDataSets.Text
            .LBL_MaterialName.Text = MatName

            .LST_PipeDataSet.BindStart()
            For j = 1 To LST_PipeSizes.AFTList.Count
                i = LST_PipeSizes.AFTList.Item(j - 1).Name.IndexOf(",")
                materialSizeName = LST_PipeSizes.AFTList.Item(j - 1).Name.Substring(0, i)
                materialTypeName = LST_PipeSizes.AFTList.Item(j - 1).Name.Substring(i + 1).Trim
                DiaFt = GetMaterialID_Feet(MatName, materialSizeName, materialTypeName)
                .LST_PipeDataSet.AFTListAdd(LST_PipeSizes.AFTList.Item(j - 1).Name, CInt(DiaFt * sf))
            Next
            .LST_PipeDataSet.BindEnd()

        End With

        If (Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            With LST_PipeSizes
                .BindStart()
                For j = 0 To Dlg.LST_PipeDataSet.Items.Count - 1
                    .AFTListAdd(Dlg.LST_PipeDataSet.Items.Item(j).name, Dlg.LST_PipeDataSet.Items.Item(j).value)
                Next
                .BindEnd()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Opens the cost database manager for the size group on screen, whose index is in the Tag, and
    ''' then refreshes the cost list. A Tag of 0 or less means no group is shown, and nothing
    ''' happens.
    ''' </summary>
    Private Sub BTN_SetPipeCost_Click(sender As Object, e As EventArgs) Handles BTN_SetPipeCost.Click
        Dim Dlg As CostApplyMgrForm
        Dim RangeIDX As Integer
        Dim T As String

        T = CStr(LST_PipeSizeRangeDataSets.Tag)

        RangeIDX = CInteger(T, False)
        If RangeIDX <= 0 Then Exit Sub

        Dlg = New CostApplyMgrForm
        With Dlg
            .SetupForm(objtypesEnum.objtypePipeRangeSet, RangeIDX)
            ' A DialogResult of Cancel right after SetupForm is taken to mean the manager should
            ' not be shown.
            If .DialogResult <> Windows.Forms.DialogResult.Cancel Then
                .ShowDialog(Me)
                FillPipeRangeSetCostInfo(LST_CostsInfo, RangeIDX)
            End If
        End With
        Dlg.Dispose()
    End Sub

    ''' <summary>
    ''' A click within the disabled grid's bounds on the constraint tab either offers to create the
    ''' first set, when the list is empty, or selects the first set. Selecting it enables the grid
    ''' through SelectedIndexChanged.
    ''' </summary>
    Private Sub TAB_ConstraintSets_MouseDown(sender As Object, e As MouseEventArgs) Handles TAB_ConstraintSets.MouseDown
        If (Not GRD_ConstraintParams.Enabled) And (TAB_ConstraintSets.IsSelected) Then
            If (e.X >= GRD_ConstraintParams.Left And e.X <= GRD_ConstraintParams.Left + GRD_ConstraintParams.Width) Then
                If (e.Y >= GRD_ConstraintParams.Top And e.Y <= GRD_ConstraintParams.Top + GRD_ConstraintParams.Height) Then
                    If (LST_ConstraintDataSets.AFTList.Count = 0) Then
                        Dim T As String
                        Dim Response As System.Windows.Forms.DialogResult
                        T = "You must first create a constraint set. Do you want to create one now?"
                        Response = ShowMessage(T, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        If (Response = System.Windows.Forms.DialogResult.Yes) Then
                            Call BTN_CreateConstraintSet_Click(BTN_CreateConstraintSet, New EventArgs())
                        End If
                    Else
                        LST_ConstraintDataSets.SelectedIndex = 0
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the Apply box in column 0 changes: a checked row of a known type gets the preferred
    ''' unit for its unit type, or "N/A" when the type has no unit type (a negative value). An
    ''' unchecked row, or one of unknown type, has its value and units cleared. Column 1 returns
    ''' early; every other column ends by updating the flags kept by SetConstraintComboBoxIndices.
    ''' </summary>
    Private Sub GRD_ConstraintParams_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ConstraintParams.AfterEdit
        If EXE_Mode Then On Error Resume Next

        Dim IDNum As Integer
        Dim ConstraintIndex As Integer
        Dim UnitIndex As Integer
        With GRD_ConstraintParams
            Select Case e.Col
                Case 0

                    IDNum = CInt(GRD_ConstraintParams.RowData(e.Row))
                    ' RowData holds the type ID stored at set-up, and GetConstrintIndexFromID maps
                    ' it to the index used for the unit lookup; 0 or less means the type is not
                    ' known.
                    ConstraintIndex = PipeConstraints.GetConstrintIndexFromID(IDNum)
                    If (ConstraintIndex > 0 And .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, e.Row, e.Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked) Then
                        'Set units cell
                        UnitIndex = PipeConstraints.ConstraintUnitType(ConstraintIndex)
                        If (UnitIndex >= 0) Then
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
                Case Else

            End Select
        End With
        Call SetConstraintComboBoxIndices()
    End Sub

    ''' <summary>
    ''' Decides which cells may be edited. Column 1 is always read-only, and columns 2 and 3 need
    ''' the Apply box checked. Column 3 also needs a type with a unit type of at least 0, and only
    ''' column 3 gets a dropdown of units.
    ''' </summary>
    Private Sub GRD_ConstraintParams_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ConstraintParams.BeforeEdit
        If EXE_Mode Then On Error Resume Next

        Dim IDNum As Integer
        Dim ConstraintIndex As Integer
        Dim UnitType As Integer
        Dim PreferredUnits As String

        ' Cleared on every edit, so the units dropdown never carries over to another column.
        GRD_ConstraintParams.ComboList = ""
        Select Case e.Col
            Case 0

            Case 1
                e.Cancel = True
            Case 2
                If (GRD_ConstraintParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, e.Row, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked) Then
                    e.Cancel = True
                End If

            Case 3
                'Load grid list of units
                IDNum = CInt(GRD_ConstraintParams.RowData(e.Row))
                ConstraintIndex = PipeConstraints.GetConstrintIndexFromID(IDNum)
                If (ConstraintIndex > 0) Then
                    UnitType = PipeConstraints.ConstraintUnitType(ConstraintIndex)

                    If (UnitType >= 0) Then
                        If (GRD_ConstraintParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, e.Row, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked) Then
                            e.Cancel = True
                        Else
                            ' Text that is not a known unit, such as an empty cell or "N/A", is
                            ' replaced with the preferred unit before the dropdown opens.
                            If Not UnitsExist(GRD_ConstraintParams.TextMatrix(e.Row, e.Col)) Then
                                PreferredUnits = ParameterData.PreferredUnits(UnitType)
                                GRD_ConstraintParams.TextMatrix(e.Row, e.Col) = PreferredUnits
                            End If
                        End If
                    Else
                        e.Cancel = True
                    End If
                    GRD_ConstraintParams.ComboList = GetGridComboUnitString(UnitType)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Accepts any edit except a value in column 2 that IsNumeric rejects. For example, "12.5"
    ''' passes, while "abc" shows a warning and cancels the edit, so the cell keeps its old value.
    ''' Empty text is accepted, and any exception is shown and cancels the edit.
    ''' </summary>
    Private Sub GRD_ConstraintParams_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ConstraintParams.ValidateEdit
        Dim T As String
        Try
            Dim BadData As Boolean = False
            Dim BadValue As Boolean = False
            With GRD_ConstraintParams
                ' An empty edit is let through with no checks, which leaves the value cell blank.
                If (String.IsNullOrEmpty(.EditText)) Then
                    Exit Try
                End If

                Select Case e.Col
                    Case 0

                    Case 1

                    Case 2
                        If (Not IsNumeric(.EditText)) Then
                            BadData = True
                        End If
                    Case 3

                    Case Else

                End Select
            End With
            If (BadData Or BadValue) Then
                If (BadData) Then
                    T = "Only real numbers allowed in this field."
                ElseIf (BadValue) Then
                    T = "Value must be greater than zero."
                End If
                ShowMessage(T, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                e.Cancel = True
            End If
        Catch ex As Exception
            ShowMessage(ex, Me, "")
            e.Cancel = True
        End Try

    End Sub

    Private Sub OPT_ShowConstraintParams_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ShowConstraintParams_All.CheckedChanged
        ' CheckedChanged also fires when the option is cleared. Only the option that becomes
        ' checked applies the filter, so the filter runs once when the pair switches.
        If (Not OPT_ShowConstraintParams_All.Checked) Then Exit Sub
        ' Passes False to show every row; the Selected option passes True to filter on the column
        ' 0 check boxes.
        HideGridUncheckedRows(GRD_ConstraintParams, 0, False)
    End Sub

    Private Sub OPT_ShowConstraintParams_Selected_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ShowConstraintParams_Selected.CheckedChanged
        If (Not OPT_ShowConstraintParams_Selected.Checked) Then Exit Sub
        HideGridUncheckedRows(GRD_ConstraintParams, 0, True)
    End Sub

    ''' <summary>
    ''' Moving to the constraint tab writes the size list back into the group shown, so its edits
    ''' are kept.
    ''' </summary>
    Private Sub TAB_ConstraintSets_Click(sender As Object, e As EventArgs) Handles TAB_ConstraintSets.Click
        If (LST_PipeSizeRangeDataSets.Tag > 0) Then
            Call UpdatePreviousPipeSizeRangeDataSet()
        End If
    End Sub

    ''' <summary>
    ''' Moving to the size tab writes the grid back into the current constraint set.
    ''' </summary>
    Private Sub TAB_SizeRangeSets_Click(sender As Object, e As EventArgs) Handles TAB_SizeRangeSets.Click
        If (mvarCurrentConstraintSet > 0) Then Call UpdatePreviousConstraintSet()

    End Sub

    ''' <summary>
    ''' The old set is written back first, while mvarCurrentConstraintSet still names it, and then
    ''' the grid switches to the new selection. A set with parameters opens on the Selected view and
    ''' an empty set on All. With no selection the grid and options are disabled and cleared.
    ''' </summary>
    Private Sub LST_ConstraintDataSets_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_ConstraintDataSets.SelectedIndexChanged

        If (mvarCurrentConstraintSet > 0) Then Call UpdatePreviousConstraintSet()
        If (LST_ConstraintDataSets.SelectedIndex < 0) Then
            EnableGrid(GRD_ConstraintParams, False, False)
            EnableOptions(OPT_ShowConstraintParams_All, False)
            EnableOptions(OPT_ShowConstraintParams_Selected, False)
            mvarCurrentConstraintSet = 0
            LoadContraintSetInfo()
        Else
            EnableGrid(GRD_ConstraintParams, True, False)

            mvarCurrentConstraintSet = LST_ConstraintDataSets.AFTListSelectedValue()

            LoadContraintSetInfo()
            EnableOptions(OPT_ShowConstraintParams_All, True)
            EnableOptions(OPT_ShowConstraintParams_Selected, True)

            ' Both options are cleared first, so the option checked below always goes from False
            ' to True.
            OPT_ShowConstraintParams_All.Checked = False
            OPT_ShowConstraintParams_Selected.Checked = False

            If (mvarCurrentConstraintSet > 0) Then

                If PipeConstraints.ConstraintSet(mvarCurrentConstraintSet).NumConstraintParams > 0 Then
                    OPT_ShowConstraintParams_Selected.Checked = True
                Else
                    OPT_ShowConstraintParams_All.Checked = True
                End If
            Else
                OPT_ShowConstraintParams_All.Checked = True

            End If

            ' The filter is applied directly as well, so the grid matches the chosen option even
            ' if it was already in that state.
            HideGridUncheckedRows(GRD_ConstraintParams, 0, OPT_ShowConstraintParams_Selected.Checked)

        End If
    End Sub

    ''' <summary>
    ''' Writes the group in the Tag back, then shows the selected group. The variation sets the
    ''' options (0 discrete, 1 continuous). The material is selected in the combo, the sizes are
    ''' listed as "size, type", and the cost controls are enabled for a monetary objective. With no
    ''' selection the list is emptied, the frame disabled and the Tag set to -1.
    ''' </summary>
    Private Sub LST_PipeSizeRangeDataSets_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LST_PipeSizeRangeDataSets.SelectedIndexChanged
        Dim rangeSetIndex As Long
        Dim j As Long
        Dim CostOK As Boolean
        ' Events raised while the Load handler fills the lists are ignored until Loaded becomes
        ' True.
        If Not Loaded Then Exit Sub

        If (LST_PipeSizeRangeDataSets.Tag > 0) Then
            Call UpdatePreviousPipeSizeRangeDataSet()
        End If

        If LST_PipeSizeRangeDataSets.SelectedIndex = -1 Then
            LST_PipeSizes.BindStart()
            LST_PipeSizes.BindEnd()
            EnableControlsInContainer(Me, FRM_DiscreteDiameter, False, False, True)
            LST_PipeSizeRangeDataSets.Tag = -1
        Else
            LST_PipeSizes.BindStart()
            FRM_DiscreteDiameter.Enabled = True
            EnableControlsInContainer(Me, FRM_DiscreteDiameter, True, False, True)

            rangeSetIndex = LST_PipeSizeRangeDataSets.AFTListSelectedValue()

            Select Case PipeSizeRange(rangeSetIndex).DiameterVariation
                Case 0
                    OPT_RangeSet_Discrete.Checked = True
                Case 1
                    OPT_RangeSet_Continuous.Checked = True
            End Select

            'Update material name
            'Changed code of deal paritally with undefined objects.
            'IE: a pipe can't exist without a range, but an os const can have a
            'partially defined object.

            CostOK = Change_ComboBox_ListIndex(CMB_PipeMaterials, PipeSizeRange(rangeSetIndex).Material, False, False, False)
            If (Not CostOK) Then
                Dim sErr As New StringBuilder
                sErr.Append("The common size group '").Append(LST_PipeSizeRangeDataSets.Text).AppendLine("' requires the following pipe material:")
                sErr.AppendLine()
                sErr.AppendLine(PipeSizeRange(rangeSetIndex).Material)
                sErr.AppendLine()
                sErr.AppendLine("This material is not currently available from any connected database. This common size group data set is thus not valid.")
                ShowMessage(sErr, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                ' Tag -1 stops the next selection change from writing the size list on screen into
                ' this group, so its stored sizes are kept.
                LST_PipeSizeRangeDataSets.Tag = -1
                Exit Sub
            End If

            'Fill list box of comman sizeses
            '-------------------------------
            With PipeSizeRange(rangeSetIndex)
                For j = 1 To .NumDiscreteSizes
                    ' The ", " separator is what RangeSetChanged and
                    ' UpdatePreviousPipeSizeRangeDataSet split on when they read the list back.
                    LST_PipeSizes.AFTListAdd(.DiscreteSizeList(j).MSize & ", " & .DiscreteSizeList(j).MType)
                Next
            End With
            LST_PipeSizes.BindEnd()
            Call FillPipeRangeSetCostInfo(LST_CostsInfo, rangeSetIndex)
            If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then
                LBL_CostDBDesc.Enabled = True
                LST_CostsInfo.Enabled = True
                BTN_SetPipeCost.Enabled = True
            Else
                LBL_CostDBDesc.Enabled = False
                LST_CostsInfo.Enabled = False
                BTN_SetPipeCost.Enabled = False
            End If

            ' The Tag is updated last, so during this handler it still names the group shown
            ' before.
            LST_PipeSizeRangeDataSets.Tag = LST_PipeSizeRangeDataSets.AFTListSelectedValue()

        End If
    End Sub

    Private Sub mEditRangeAndConstraint_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles mEditRangeAndConstraint.Opening

    End Sub

    ''' <summary>
    ''' Sizes are looked up by material name, so switching the material empties the size list; the
    ''' group keeps its stored sizes until the next write-back.
    ''' </summary>
    Private Sub CMB_PipeMaterials_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_PipeMaterials.SelectedIndexChanged
        LST_PipeSizes.BindStart()
        LST_PipeSizes.BindEnd()
    End Sub

    ''' <summary>
    ''' Forwards to the edit button's handler, so the menu opens under the button and the same tab
    ''' check applies.
    ''' </summary>
    Private Sub PIC_EditConstraintSet_Click(sender As Object, e As EventArgs)

        BTN_EditConstraintSet_Click(BTN_EditConstraintSet, New EventArgs())


    End Sub

    ''' <summary>
    ''' Forwards to the size-group edit button's handler, with the same tab check.
    ''' </summary>
    Private Sub PIC_EditRangeSet_Click(sender As Object, e As EventArgs)

        BTN_EditRangeSet_Click(BTN_EditRangeSet, New EventArgs())

    End Sub

    ''' <summary>
    ''' Each wheel event scrolls five rows. Upward it does so only while TopRow is at least 1, and
    ''' downward only while the last row is not visible; for example, TopRow 12 becomes 7 on an
    ''' upward turn.
    ''' </summary>
    Private Sub GRD_ConstraintParams_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_ConstraintParams.MouseWheel
        With GRD_ConstraintParams
            If e.Delta > 0 And .TopRow >= 1 Then

                .TopRow -= 5

            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then

                .TopRow += 5

            End If
        End With
    End Sub

End Class
