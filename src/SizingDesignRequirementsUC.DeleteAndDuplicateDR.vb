' Deletes and duplicates design requirements (constraint sets) in the sizing design-requirements
' control, keeping the constraint managers, the components that reference a set, and two grids in
' step. The delete button handler takes the selected row of GRD_DesignRequirements as the set
' index and dispatches on ActiveDesignReqObjType to a per-category delete function. Each delete
' function can confirm with the user, strips the named constraint from every component that uses
' it, deletes the set, and removes and renumbers columns in GRD_DesignReqApplication. The handler
' then removes the row and renumbers the index column. The duplicate handler asks for a unique
' name, copies the selected set into a new one, and appends a matching grid row and application
' column.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports System.Runtime.InteropServices


Partial Friend Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl


#Region "   Deletion Functions"
    ''' <summary>
    ''' DRIndex serves both as the set index in PumpConstraints and as the column index in
    ''' GRD_DesignReqApplication, so grid column n must correspond to set n. Returns False only when
    ''' the user cancels the confirmation; otherwise returns True once references, set and column
    ''' are gone.
    ''' </summary>
    Private Function DeletePumpConstraintSet(ByVal DRIndex As Integer, ByVal ConfirmDeletion As Boolean) As Boolean
        ' The handler is turned on only in EXE_Mode, where a failing step is skipped and the
        ' function carries on. Outside EXE_Mode any error propagates to the caller.
        If EXE_Mode Then On Error Resume Next
        ' The name is read before anything is deleted, because pumps are matched to the set by
        ' name and not by index.
        Dim ConstraintName As String = PumpConstraints.ConstraintSet(DRIndex).SetName
        Dim x As Integer
        Dim RowIndex As Integer
        Dim ColIndex As Integer
        Dim JctIndex As Integer
        Dim JctType As Integer
        Dim DRString As String
        If ConfirmDeletion Then
            'Message Box and determine if design requirement is in use
            Dim pumplist() As String
            Dim numUsing As Integer
            numUsing = 0
            ' Pumps are 1-based. A positive constraint index means the pump references the set.
            ' ReDim Preserve grows the array one slot per match and leaves element 0 unused. For
            ' example, two matching pumps give pumplist(1) and pumplist(2) with numUsing = 2.
            For x = 1 To NumberOfComponentTypes(ComponentType.CID_Pump)
                If Not (JctPump(x).JPump.GetConstraintIndexForJunction(ConstraintName) <= 0) Then
                    numUsing += 1
                    ReDim Preserve pumplist(numUsing)
                    pumplist(numUsing) = JctPump(x).NumberAndName(True, 1, False)
                End If
            Next x
            Dim InfoForm As New InfoForm
            With InfoForm
                ' A default help topic is applied only if the form has none set yet.
                If .HelpTopic = modHelp.ARROWTOPICS.NoHelp Then .HelpTopic = modHelp.ARROWTOPICS.RENVEVIA_Arrow_Help_topics.Optimizer_constraint_window
                .Text = "Delete Design Requirement"
                .LBL_Header.Text = "Design Requirement Info:"
                .LBL_Question.Text = "Are you sure you want to delete the design requirement: " & ConstraintName & "?"
                If numUsing > 0 Then
                    With InfoForm.LST_Info
                        If numUsing = 1 Then
                            DRString = "This design requirement is being used by 1 compressor/fan."
                        Else
                            DRString = "This design requirement is being used by " & numUsing & " compressors/fans."
                        End If
                        .AFTListAdd(DRString)
                        .AFTListAdd("If you delete this design requirement, the compressors/fans listed below will no longer have this design requirement.")
                        .AFTListAdd("")
                    End With
                    ' The count is passed with the array so the dialog reads entries 1..numUsing
                    ' beneath the three explanatory lines added above.
                    InfoForm.ShowOKCancelWithArray(pumplist, numUsing, False, False)
                Else
                    InfoForm.LST_Info.AFTListAdd("No compressors/fans are using this design requirement.")
                    .ShowOKCancel()
                End If
            End With
            ' Cancel returns before any data is touched, so nothing changes in the model or the
            ' grids.
            If InfoForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
                Return False
            End If
        End If
        'remove constraint from all pumps
        For x = 1 To NumberOfComponentTypes(ComponentType.CID_Pump)
            ' RowIndex is the constraint's position in this pump's own list. It is passed with the
            ' name to RemoveConstraint, and IsJctDefined(False, True) is then called on the pump.
            RowIndex = JctPump(x).JPump.GetConstraintIndexForJunction(ConstraintName)
            If RowIndex > 0 Then
                JctPump(x).JPump.RemoveConstraint(ConstraintName, RowIndex)
                JctIndex = JctPump(x).IsJctDefined(False, True)
            End If
        Next x
        'remove constraint set
        PumpConstraints.DeleteConstraintSet(DRIndex)
        'Remove from FtGrid
        With GRD_DesignReqApplication
            ' The grid is hidden while its columns change and shown again at the end, so it
            ' redraws once rather than after every edit.
            .Visible = False
            ' Removing column DRIndex shifts every later column left by one.
            .ColumnCollection.RemoveRange(DRIndex, 1)
            'renumber constraint types
            For x = 1 To .Cols - 1
                ' Each remaining column header text is mapped back to a constraint-type index and
                ' written as cell data for that column. The lookup runs after DeleteConstraintSet,
                ' so it sees the list without the deleted set. For example, deleting set 2 of 3
                ' moves the old column 3 to column 2, and its header is looked up again to refresh
                ' its stored index.
                ColIndex = PumpConstraints.GetConstraintTypeFromText(.TextMatrix(0, x))
                SetGridCellDataInteger(GRD_DesignReqApplication, ColIndex, 0, x)
            Next x
            .Visible = True
        End With
        Return True

    End Function
    ''' <summary>
    ''' Follows the pump sequence but works on control valves, JctControlValve and CVConstraints,
    ''' with the same DRIndex-equals-column rule and the same False-only-on-cancel result.
    ''' </summary>
    Private Function DeleteCVConstraintSet(ByVal DRIndex As Integer, ByVal ConfirmDeletion As Boolean) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim ConstraintName As String = CVConstraints.ConstraintSet(DRIndex).SetName
        Dim x As Integer
        Dim RowIndex As Integer
        Dim ColIndex As Integer
        Dim JctIndex As Integer
        Dim JctType As Integer
        Dim DRString As String
        If ConfirmDeletion Then
            'Message Box and determine if design requirement is in use
            Dim controlvalvelist() As String
            Dim numUsing As Integer
            numUsing = 0
            ' Valves are 1-based. Matches fill controlvalvelist from element 1 upward, and element
            ' 0 stays empty.
            For x = 1 To NumberOfComponentTypes(ComponentType.CID_CV)
                If Not (JctControlValve(x).JControlValve.GetConstraintIndexForJunction(ConstraintName) <= 0) Then
                    numUsing += 1
                    ReDim Preserve controlvalvelist(numUsing)
                    controlvalvelist(numUsing) = JctControlValve(x).NumberAndName(True, 1, False)
                End If
            Next x
            Dim InfoForm As New InfoForm
            With InfoForm
                If .HelpTopic = modHelp.ARROWTOPICS.NoHelp Then .HelpTopic = modHelp.ARROWTOPICS.RENVEVIA_Arrow_Help_topics.Optimizer_constraint_window
                .Text = "Delete Design Requirement"
                .LBL_Header.Text = "Design Requirement Info:"
                .LBL_Question.Text = "Are you sure you want to delete the design requirement: " & ConstraintName & "?"
                If numUsing > 0 Then
                    With InfoForm.LST_Info
                        If numUsing = 1 Then
                            DRString = "This design requirement is being used by 1 control valve."
                        Else
                            DRString = "This design requirement is being used by " & numUsing & " control valves."
                        End If
                        .AFTListAdd(DRString)
                        .AFTListAdd("If you delete this design requirement, the control valves listed below will no longer have this design requirement.")
                        .AFTListAdd("")
                    End With
                    InfoForm.ShowOKCancelWithArray(controlvalvelist, numUsing, False, False)
                Else
                    InfoForm.LST_Info.AFTListAdd("No control valves are using this design requirement.")
                    .ShowOKCancel()
                End If
            End With
            ' Returning here on Cancel leaves valves, CVConstraints and the grid untouched.
            If InfoForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
                Return False
            End If
        End If
        'remove constraint from all control valves
        For x = 1 To NumberOfComponentTypes(ComponentType.CID_CV)
            ' The valve's own list position is needed by RemoveConstraint together with the name.
            RowIndex = JctControlValve(x).JControlValve.GetConstraintIndexForJunction(ConstraintName)
            If RowIndex > 0 Then
                JctControlValve(x).JControlValve.RemoveConstraint(ConstraintName, RowIndex)
                JctIndex = JctControlValve(x).IsJctDefined(False, True)
            End If
        Next x
        'remove constraint set
        CVConstraints.DeleteConstraintSet(DRIndex)
        'Remove from FtGrid
        With GRD_DesignReqApplication
            .Visible = False
            ' Deleting a control-valve set always removes column DRIndex, with no offset.
            .ColumnCollection.RemoveRange(DRIndex, 1)
            'renumber constraint types
            For x = 1 To .Cols - 1
                ' Columns are renumbered from column 1 against CVConstraints, after the set itself
                ' has been deleted.
                ColIndex = CVConstraints.GetConstraintTypeFromText(.TextMatrix(0, x))
                SetGridCellDataInteger(GRD_DesignReqApplication, ColIndex, 0, x)
            Next x
            .Visible = True
        End With
        Return True

    End Function

    ''' <summary>
    ''' For junctions the scan covers every JctObj from 1 to MaxJctIndex instead of a per-type
    ''' count. Only junctions with JctUsesGeneralConstraints set are checked or changed, through
    ''' their SpecificJunctionType object.
    ''' </summary>
    Private Function DeleteJctConstraintSet(ByVal DRIndex As Integer, ByVal ConfirmDeletion As Boolean) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim ConstraintName As String = JctConstraints.ConstraintSet(DRIndex).SetName
        Dim x As Integer
        Dim RowIndex As Integer
        Dim ColIndex As Integer
        Dim JctIndex As Integer
        Dim JctType As Integer
        Dim DRString As String
        If ConfirmDeletion Then
            'Message Box and determine if design requirement is in use
            Dim jctlist() As String
            Dim numUsing As Integer
            numUsing = 0
            ' A junction counts only if it uses general constraints and its constraint index is
            ' positive. As in the other functions, jctlist fills from element 1 and element 0
            ' stays unused.
            For x = 1 To MaxJctIndex
                If JctObj(x).JctUsesGeneralConstraints Then
                    If JctObj(x).SpecificJunctionType.GetConstraintIndexForJunction(ConstraintName) > 0 Then
                        numUsing += 1
                        ReDim Preserve jctlist(numUsing)
                        jctlist(numUsing) = JctObj(x).NumberAndName(True, 1, False)
                    End If
                End If
            Next x
            Dim InfoForm As New InfoForm
            With InfoForm
                If .HelpTopic = modHelp.ARROWTOPICS.NoHelp Then .HelpTopic = modHelp.ARROWTOPICS.RENVEVIA_Arrow_Help_topics.Optimizer_constraint_window
                .Text = "Delete Design Requirement"
                .LBL_Header.Text = "Design Requirement Info:"
                .LBL_Question.Text = "Are you sure you want to delete the design requirement: " & ConstraintName & "?"
                If numUsing > 0 Then
                    With InfoForm.LST_Info
                        If numUsing = 1 Then
                            DRString = "This design requirement is being used by 1 junction."
                        Else
                            DRString = "This design requirement is being used by " & numUsing & " junctions."
                        End If
                        .AFTListAdd(DRString)
                        .AFTListAdd("If you delete this design requirement, the junctions listed below will no longer have this design requirement.")
                        .AFTListAdd("")
                    End With
                    InfoForm.ShowOKCancelWithArray(jctlist, numUsing, False, False)
                Else
                    InfoForm.LST_Info.AFTListAdd("No junctions are using this design requirement.")
                    .ShowOKCancel()
                End If
            End With
            ' Cancel exits before any junction or set is modified.
            If InfoForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
                Return False
            End If
        End If
        'remove constraint from all junctions
        For x = 1 To MaxJctIndex
            ' Junctions without general constraints are skipped, so the constraint is removed only
            ' where the confirmation scan could have counted it.
            If JctObj(x).JctUsesGeneralConstraints Then
                RowIndex = JctObj(x).SpecificJunctionType.GetConstraintIndexForJunction(ConstraintName)
                If RowIndex > 0 Then
                    JctObj(x).SpecificJunctionType.RemoveConstraint(ConstraintName, RowIndex)
                    JctIndex = JctObj(x).IsJctDefined(False, True)
                End If
            End If
        Next x
        'remove constraint set
        JctConstraints.DeleteConstraintSet(DRIndex)
        'Remove from FtGrid
        With GRD_DesignReqApplication
            .Visible = False
            ' While junctions are the active type, the application grid has one extra leading
            ' column, so set DRIndex sits at column DRIndex + 1. For example, deleting set 1
            ' removes column 2.
            If (ActiveDesignReqObjType = SizingDesignRequirementsUC.constraintTypeEnum.constraintJcts) Then
                .ColumnCollection.RemoveRange(DRIndex + 1, 1)
            Else
                .ColumnCollection.RemoveRange(DRIndex, 1)
            End If
            'renumber constraint types
            If (ActiveDesignReqObjType = SizingDesignRequirementsUC.constraintTypeEnum.constraintJcts) Then
                For x = 2 To .Cols - 1
                    ColIndex = JctConstraints.GetConstraintTypeFromText(.TextMatrix(0, x))
                    SetGridCellDataInteger(GRD_DesignReqApplication, ColIndex, 0, x)
                Next x
            Else
                For x = 1 To .Cols - 1
                    ColIndex = JctConstraints.GetConstraintTypeFromText(.TextMatrix(0, x))
                    SetGridCellDataInteger(GRD_DesignReqApplication, ColIndex, 0, x)
                Next x
            End If
            .Visible = True
        End With
        Return True

    End Function

    ''' <summary>
    ''' The selected row number becomes DRIndex, which relies on grid row n holding set n. The
    ''' Select Case has no Case Else, so an unmatched type leaves DRDeleted False and nothing is
    ''' removed.
    ''' </summary>
    Private Sub BTN_DeleteDR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteDR.Click
        With GRD_DesignRequirements
            Dim RowIndex As Integer
            Dim ConstraintName As String
            Dim DRDeleted As Boolean

            ' When nothing is selected, only a warning is shown.
            If RowsAreSelected() Then
                RowIndex = FindSelectedRow()
                Select Case ActiveDesignReqObjType
                    Case SizingDesignRequirementsUC.constraintTypeEnum.constraintPipes
                        DRDeleted = DeletePipeConstraintSet(RowIndex, True)
                    Case SizingDesignRequirementsUC.constraintTypeEnum.constraintPumps
                        DRDeleted = DeletePumpConstraintSet(RowIndex, True)
                    Case SizingDesignRequirementsUC.constraintTypeEnum.constraintCVs
                        DRDeleted = DeleteCVConstraintSet(RowIndex, True)
                    Case SizingDesignRequirementsUC.constraintTypeEnum.constraintJcts
                        DRDeleted = DeleteJctConstraintSet(RowIndex, True)
                End Select
                ' The grid row is removed only after the data deletion succeeds. Removing it first
                ' would leave the user's Cancel with a missing row for an intact set.
                If DRDeleted Then
                    GRD_DesignRequirements.RemoveItem(RowIndex)
                    ' The index column is renumbered so rows stay numbered 1..n and row numbers
                    ' keep matching the set indices now that a set is gone.
                    ResetGridIndices(GRD_DesignRequirements)
                    FORMSizingPanel.SetModelSaveFlag()
                End If
            Else
                ConstraintName = "No row is selected for deletion."
                ShowMessage(ConstraintName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End With
        ' These lines run whether or not a deletion happened. The button is disabled until a new
        ' selection is made, and focus moves to the New button.
        BTN_DeleteDR.Enabled = False
        BTN_NewDR.Focus()
    End Sub
#End Region

#Region "   Duplication Functions"
    ''' <summary>
    ''' Writes each data row's number as text into column 0, for rows 1 through Rows - 1. Header row
    ''' 0 is left as it is. For example, after row 2 of 4 is removed, the rows that were 3 and 4 are
    ''' relabelled 2 and 3.
    ''' </summary>
    Private Sub ResetGridIndices(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Dim Row As Integer
        With Grid1
            For Row = 1 To .Rows - 1
                .TextMatrix(Row, 0) = Row.ToString
            Next Row
        End With
    End Sub

    ''' <summary>
    ''' The selected row number is used as the source set index (IDRow) in the active constraint
    ''' manager. The dialog repeats until the user either enters a name not already in use or
    ''' cancels.
    ''' </summary>
    Private Sub BTN_DuplicateDR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DuplicateDR.Click
        Dim NameBuf As NameForm = New NameForm()
        Dim DRName As String
        Dim size As Integer
        Dim Response As System.Windows.Forms.DialogResult
        Dim NewName As String
        Dim IDRow As Integer
        Dim NewDRCreated As Boolean

        Dim ConstraintMgr As CConstraintManager
        Dim i As Integer

        Try
            With GRD_DesignRequirements
                ' Row 0 is the header, so only a row above 0 counts as a selected design
                ' requirement. DRName first takes the selected cell's text and is later reused for
                ' message text.
                If .Row > 0 Then
                    IDRow = .Row
                    DRName = .TextMatrix(.Row, .Col)
                Else
                    DRName = "Please select a design requirement to duplicate."
                    ShowMessage(DRName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
            End With

            ' Each pass recomputes the suggested name and shows the dialog again. The loop ends
            ' only when NewDRCreated becomes True, because Cancel leaves the Sub directly.
            Do
                With NameBuf
                    .Text = "New Design Requirement Name"
                    .LBL_Header.Text = "Design Requirement Name:"

                    'Find a unique name
                    i = 1
                    Select Case ActiveDesignReqObjType
                        Case SizingDesignRequirementsUC.constraintTypeEnum.constraintPipes
                            ConstraintMgr = PipeConstraints
                        Case SizingDesignRequirementsUC.constraintTypeEnum.constraintPumps
                            ConstraintMgr = PumpConstraints
                        Case SizingDesignRequirementsUC.constraintTypeEnum.constraintCVs
                            ConstraintMgr = CVConstraints
                        Case SizingDesignRequirementsUC.constraintTypeEnum.constraintJcts
                            ConstraintMgr = JctConstraints
                    End Select
                    While ConstraintMgr.GetConstraintSetIndex("Design Requirement " & i) >= 1
                        i += 1
                    End While
                    .TXT_Name.Text = "Design Requirement " & i
                    Response = .ShowDialog(Me)
                End With

                ' Cancel leaves before anything is created, so the model and the grids stay
                ' unchanged.
                If Response = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

                ' The trimmed text is what is checked for duplicates and stored as the name.
                ' Surrounding spaces therefore never make two names differ.
                NewName = NameBuf.TXT_Name.Text.Trim
                Select Case ActiveDesignReqObjType
                    Case SizingDesignRequirementsUC.constraintTypeEnum.constraintPipes
                        ' A duplicate name shows a warning and sets NewDRCreated to False, so the
                        ' loop shows the name dialog again.
                        If PipeConstraints.CheckDupConstraintSetName(NewName) Then
                            DRName = "Design Requirement name """ & NewName & """ already exists. Please enter a new name."
                            ShowMessage(DRName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            NewDRCreated = False
                        Else
                            NewDRCreated = True
                            ' CreateConstraintSet returns the index of the new set, which is kept
                            ' in size. The new set is named and then filled from the source set at
                            ' IDRow. It is added to the grid last, so the row reflects the copied
                            ' contents.
                            size = PipeConstraints.CreateConstraintSet(NewName)
                            PipeConstraints.ConstraintSet(size).SetName = NewName
                            PipeConstraints.ConstraintSet(size).CopyMeFrom(PipeConstraints.ConstraintSet(IDRow))
                            AddDRItemToGrid(PipeConstraints, size, True, False)
                        End If
                    Case SizingDesignRequirementsUC.constraintTypeEnum.constraintPumps
                        If PumpConstraints.CheckDupConstraintSetName(NewName) Then
                            DRName = "Design Requirement name """ & NewName & """ already exists. Please enter a new name."
                            ShowMessage(DRName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            NewDRCreated = False
                        Else
                            NewDRCreated = True
                            size = PumpConstraints.CreateConstraintSet(NewName)
                            PumpConstraints.ConstraintSet(size).SetName = NewName
                            PumpConstraints.ConstraintSet(size).CopyMeFrom(PumpConstraints.ConstraintSet(IDRow))
                            AddDRItemToGrid(PumpConstraints, size, True, False)
                        End If
                    Case SizingDesignRequirementsUC.constraintTypeEnum.constraintCVs
                        If CVConstraints.CheckDupConstraintSetName(NewName) Then
                            DRName = "Design Requirement name """ & NewName & """ already exists. Please enter a new name."
                            ShowMessage(DRName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            NewDRCreated = False
                        Else
                            NewDRCreated = True
                            size = CVConstraints.CreateConstraintSet(NewName)
                            CVConstraints.ConstraintSet(size).SetName = NewName
                            CVConstraints.ConstraintSet(size).CopyMeFrom(CVConstraints.ConstraintSet(IDRow))
                            AddDRItemToGrid(CVConstraints, size, True, False)
                        End If
                    Case SizingDesignRequirementsUC.constraintTypeEnum.constraintJcts
                        If JctConstraints.CheckDupConstraintSetName(NewName) Then
                            DRName = "Design Requirement name """ & NewName & """ already exists. Please enter a new name."
                            ShowMessage(DRName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            NewDRCreated = False
                        Else
                            NewDRCreated = True
                            size = JctConstraints.CreateConstraintSet(NewName)
                            JctConstraints.ConstraintSet(size).SetName = NewName
                            JctConstraints.ConstraintSet(size).CopyMeFrom(JctConstraints.ConstraintSet(IDRow))
                            ' The junction branch differs from the other three only in passing
                            ' True as the last argument of AddDRItemToGrid.
                            AddDRItemToGrid(JctConstraints, size, True, True)
                        End If
                End Select

            Loop While Not NewDRCreated
            ' The save flag is set only after a set has been created, because every other path
            ' exits the Sub earlier.
            FORMSizingPanel.SetModelSaveFlag()

            GRD_DesignRequirements.AutoSizeCol(1)
            GRD_DesignRequirements.AutoSizeCols(2, 6, 20)
            With GRD_DesignReqApplication
                .Visible = False
                ' The new set gets a new last column. Its header is the new name, and its header
                ' cell data is the column's own index, which matches the renumbering done after
                ' deletions.
                .Cols += 1
                .RowHeight(0) = 40
                .Cell(CellPropertySettings.flexcpText, 0, .Cols - 1) = NewName
                SetGridCellDataInteger(GRD_DesignReqApplication, .Cols - 1, 0, .Cols - 1)
                .FixedAlignment(.Cols - 1) = AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(.Cols - 1) = AlignmentSettings.flexAlignLeftBottom
                .Cell(CellPropertySettings.flexcpFontBold, 0, .Cols - 1) = True

                ' Every data row in the new column is made bold, as well as the header cell set
                ' above.
                For Row As Integer = 1 To .Rows - 1
                    .Cell(CellPropertySettings.flexcpFontBold, Row, .Cols - 1) = True
                Next Row
                UpdateDRApplicationGridHeaders()

                ' Checkboxes in the new column are updated with False before header rows are
                ' styled.
                ShowHideCheckboxes(.Cols - 1, False)
                For Row As Integer = 1 To .Rows - 1
                    ' Rows whose RowData is 0 get header-row formatting in the new column through
                    ' SetHeaderRowByColumn. All other rows keep the default cell settings.
                    If .RowData(Row) = 0 Then
                        SetHeaderRowByColumn(GRD_DesignReqApplication, Row, .Cols - 1)
                    End If
                Next Row

                .AutoSizeCol(.Cols - 1)
                .Visible = True
            End With
        Catch ex As Exception
            ' Any exception in the duplication steps is reported in a message box. Sets, rows or
            ' columns created before the failure are left in place.
            ShowMessage(ex, Me, "")
        End Try
    End Sub
#End Region

End Class
