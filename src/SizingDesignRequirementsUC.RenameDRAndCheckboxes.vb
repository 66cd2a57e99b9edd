' Handles the design-requirement part of the sizing panel user control. It renames a requirement
' set, deletes all sets, rebuilds one checkbox column of the assignment grid, blocks edits to
' fixed cells, and keeps the define and assign panels in a set stacking order. The rename,
' delete-all, checkbox and edit code branch on ActiveDesignReqObjType, so the same code serves the
' pipe, pump, control-valve and general-junction requirement collections. Row N of
' GRD_DesignRequirements is set N. In GRD_DesignReqApplication that set sits in column N, or in
' column N + 1 for junctions. Set changes are copied onto the objects that reference them, and the
' model is then flagged as modified.
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Renames the design requirement selected in GRD_DesignRequirements. The new name goes to the
    ''' active collection's set and to every matching object that carries it. The grid texts change
    ''' only after a unique name has been accepted.
    ''' </summary>
    Private Sub BTN_RenameDR_Click(sender As Object, e As EventArgs) Handles BTN_RenameDR.Click
        Dim ConstraintIndex As Integer
        Dim NewNameForm As New NameForm
        Try
            With GRD_DesignRequirements
                ' Row 0 is the header, so a selection there counts as no selection and gets the
                ' warning in the Else branch.
                If .Row > 0 Then
                    ' Grid row N is constraint set N, since row 0 is the header. The same number
                    ' is used as the column in the assignment grid, plus one for junction sets.
                    ConstraintIndex = .Row
                    ' The old name is taken before the dialog opens. It fills the text box and is
                    ' also the key used to find the constraint on each object, so it must not be
                    ' overwritten before the object loops run.
                    Dim ExistingDR As String = .TextMatrix(.Row, 1)
                    Dim Response As System.Windows.Forms.DialogResult
                    Dim temp As String
                    Dim b As Boolean, newname As String, i As Integer

                    ' The dialog repeats until b becomes True, and that only happens in the
                    ' no-duplicate branch. On each pass the text box is reset to the old name, so
                    ' a rejected name is not shown again.
                    Do
                        With NewNameForm
                            .Text = "Rename Design Requirement"
                            .LBL_Header.Text = "Design Requirement Name:"
                            With .TXT_Name
                                .Text = ExistingDR
                                .Select(0, .Text.Length)
                            End With
                            Response = .ShowDialog(Me)
                            ' Cancel or a blank or whitespace-only entry leaves the sub at once,
                            ' with no set, object or grid changed.
                            If Response = DialogResult.Cancel Or String.IsNullOrWhiteSpace(.TXT_Name.Text) Then
                                Exit Sub
                            End If
                            ' The trimmed text is used for the duplicate check and for every
                            ' rename. For example, an entry of "  Max Vel " is stored as "Max
                            ' Vel".
                            newname = .TXT_Name.Text.Trim

                            Select Case ActiveDesignReqObjType
                                Case constraintTypeEnum.constraintPipes
                                    ' A duplicate name shows a warning and leaves b False, so the
                                    ' loop shows the dialog again.
                                    If PipeConstraints.CheckDupConstraintSetName(newname) Then
                                        temp = "Design Requirement name """ + newname + """ already exists. Please enter a new name."
                                        ShowMessage(temp, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                        b = False
                                    Else
                                        b = True
                                        ' The set itself is renamed first. Then each pipe that
                                        ' carries the old name has its own copy renamed, so the
                                        ' set and its references keep matching names.
                                        PipeConstraints.ConstraintSet(ConstraintIndex).SetName = newname
                                        '-Change name of constraint on all pipes
                                        'Get index of constraint on each pipe with this name, change name
                                        For i = 1 To MaxPipeIndex
                                            With PipeObj(i)
                                                ' The lookup is by the old name. An index above zero
                                                ' means the pipe has the constraint; zero or less
                                                ' means it doesn't, and the pipe is skipped.
                                                Dim index As Integer = .GetConstraintIndexForPipe(ExistingDR)
                                                If index > 0 Then
                                                    .RenameConstraint(index, newname)
                                                End If
                                            End With
                                        Next
                                    End If
                                Case constraintTypeEnum.constraintPumps
                                    If PumpConstraints.CheckDupConstraintSetName(newname) Then
                                        temp = "Design Requirement name """ + newname + """ already exists. Please enter a new name."
                                        ShowMessage(temp, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                        b = False
                                    Else
                                        b = True
                                        PumpConstraints.ConstraintSet(ConstraintIndex).SetName = newname
                                        '-Change name of constraint on all pumps
                                        'Get index of constraint on each jct-pump with this name, change name
                                        For i = 1 To NumberOfComponentTypes(componentTypeEnum.compJctPump)
                                            ' Pumps are reached through JctPump, counted by the
                                            ' compJctPump component total. The setting code
                                            ' further down reaches them through JctObj instead.
                                            With JctPump(i).JPump
                                                Dim index As Integer = .GetConstraintIndexForJunction(ExistingDR)
                                                If index > 0 Then
                                                    .RenameConstraint(index, newname)
                                                End If
                                            End With
                                        Next
                                    End If
                                Case constraintTypeEnum.constraintCVs
                                    If CVConstraints.CheckDupConstraintSetName(newname) Then
                                        temp = "Design Requirement name """ + newname + """ already exists. Please enter a new name."
                                        ShowMessage(temp, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                        b = False
                                    Else
                                        b = True
                                        CVConstraints.ConstraintSet(ConstraintIndex).SetName = newname
                                        '-Change name of constraint on all control valves
                                        'Get index of constraint on each jct-control valve with this name, change name
                                        For i = 1 To NumberOfComponentTypes(componentTypeEnum.compJctControlValve)
                                            With JctControlValve(i).JControlValve
                                                Dim index As Integer = .GetConstraintIndexForJunction(ExistingDR)
                                                If index > 0 Then
                                                    .RenameConstraint(index, newname)
                                                End If
                                            End With
                                        Next
                                    End If
                                Case constraintTypeEnum.constraintJcts
                                    If JctConstraints.CheckDupConstraintSetName(newname) Then
                                        temp = "Design Requirement name """ + newname + """ already exists. Please enter a new name."
                                        ShowMessage(temp, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                        b = False
                                    Else
                                        b = True
                                        JctConstraints.ConstraintSet(ConstraintIndex).SetName = newname
                                        '-Change name of constraint on all general junctions
                                        'Get index of constraint on each general junction with this name, change name
                                        For i = 1 To MaxJctIndex
                                            ' Only junctions flagged as using general constraints
                                            ' are searched. Other junctions keep any constraint of
                                            ' the same name unchanged.
                                            If JctObj(i).JctUsesGeneralConstraints Then
                                                With JctObj(i).SpecificJunctionType
                                                    Dim index As Integer = .GetConstraintIndexForJunction(ExistingDR)
                                                    If index > 0 Then
                                                        .RenameConstraint(index, newname)
                                                    End If
                                                End With
                                            End If
                                        Next
                                    End If
                            End Select
                        End With
                    Loop Until b
                    ' The save flag and grid updates run only after the loop has exited with a
                    ' unique name.
                    FORMSizingPanel.SetModelSaveFlag()
                    GRD_DesignRequirements.TextMatrix(GRD_DesignRequirements.Row, 1) = newname
                    GRD_DesignRequirements.AutoSizeCol(1)
                    '-Rename constraint on top of Assign Design Requirements to Objects grid
                    Dim AppCol As Integer = ConstraintIndex
                    ' Junction sets sit one column further right in the assignment grid, because
                    ' column 1 there is reserved and can't be edited for junctions.
                    If ActiveDesignReqObjType = constraintTypeEnum.constraintJcts Then AppCol = ConstraintIndex + 1
                    GRD_DesignReqApplication.TextMatrix(0, AppCol) = newname
                    GRD_DesignReqApplication.AutoSizeCol(AppCol)
                Else
                    ShowMessage("Please select a name of the design requirement to change.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End With
        Catch ex As Exception
            ' Any exception is shown to the user. Renames already done before the failure are
            ' kept.
            ShowMessage(ex, Me, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the checkboxes in column SetColumn of GRD_DesignReqApplication for the active
    ''' object type. When KeepCurrentlySelected is set, each object row is ticked if the object
    ''' already holds the set's constraint; otherwise every row is unticked. Cells that can't apply
    ''' are hatched and lose their box, and any such constraint is removed. For pipes, the rows are
    ''' also grouped under header rows, and each header gets a tri-state summary of its group. A
    ''' dependent-design-case row inside a group gets its own summary of the pipes that follow it.
    ''' </summary>
    Private Sub ShowHideCheckboxes(ByVal SetColumn As Integer, ByVal KeepCurrentlySelected As Boolean)
        With GRD_DesignReqApplication
            Dim MergeFlag As Boolean

            MergeFlag = False
            Dim MergeCol, MergeCheckedCount, MergePipeCount As Integer
            MergeCol = 0
            MergeCheckedCount = 0
            MergePipeCount = 0
            Dim PipeIndex, i, StartRow, PipeCount, CheckedCount As Integer

            ' Row 0 is the column header and is never touched.
            For i = 1 To .Rows - 1
                ' For pipes, row 1 is taken as the first group header. Counting starts there, and
                ' the row itself gets no per-object handling.
                If i = 1 And ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then
                    StartRow = i
                    PipeCount = 0
                    CheckedCount = 0
                Else
                    ' RowData holds the object index. A value above zero marks an object row, zero
                    ' marks a header or dependent-case row, and a negative value removes the
                    ' checkbox from the current group header.
                    PipeIndex = .RowData(i)
                    If PipeIndex > 0 Then
                        Dim AlreadyConstrained As Boolean = False
                        ' While MergeFlag is set, pipes count toward the dependent-case sub-group
                        ' rather than the main group.
                        If MergeFlag Then
                            MergePipeCount = MergePipeCount + 1
                        Else
                            PipeCount = PipeCount + 1
                        End If
                        Dim Include As Boolean
                        Dim ConstraintName As String
                        Dim iConstraint As Integer
                        Select Case ActiveDesignReqObjType
                            Case constraintTypeEnum.constraintPipes
                                Include = True
                                ' Without KeepCurrentlySelected nothing is looked up, and every
                                ' included row ends up unticked.
                                If KeepCurrentlySelected Then
                                    ConstraintName = PipeConstraints.ConstraintSet(SetColumn).SetName
                                    AlreadyConstrained = PipeObj(PipeIndex).FindConstraint(ConstraintName, iConstraint)
                                    If AlreadyConstrained Then
                                        If MergeFlag Then
                                            MergeCheckedCount = MergeCheckedCount + 1
                                        Else
                                            CheckedCount = CheckedCount + 1
                                        End If

                                    End If
                                Else
                                    AlreadyConstrained = False
                                End If
                            Case constraintTypeEnum.constraintPumps
                                Include = True
                                If KeepCurrentlySelected Then
                                    ConstraintName = PumpConstraints.ConstraintSet(SetColumn).SetName
                                    AlreadyConstrained = JctObj(PipeIndex).JPump.FindConstraint(ConstraintName, iConstraint)
                                    If AlreadyConstrained Then
                                        CheckedCount = CheckedCount + 1
                                    End If
                                Else
                                    AlreadyConstrained = False
                                End If
                            Case constraintTypeEnum.constraintCVs
                                Include = True
                                If KeepCurrentlySelected Then
                                    ConstraintName = CVConstraints.ConstraintSet(SetColumn).SetName
                                    AlreadyConstrained = JctObj(PipeIndex).JControlValve.FindConstraint(ConstraintName, iConstraint)
                                    If AlreadyConstrained Then
                                        CheckedCount = CheckedCount + 1
                                    End If
                                Else
                                    AlreadyConstrained = False
                                End If
                            Case constraintTypeEnum.constraintJcts
                                ' Junctions alone can be excluded. A junction is included only if
                                ' its JctType is valid for the first constraint type of the set.
                                ' SetColumn - 1 turns the grid column back into the set index,
                                ' because of the one-column junction offset.
                                Include = JctConstraints.IsValidConstraint(JctObj(PipeIndex).JctType, JctConstraints.ConstraintSet(SetColumn - 1).ConstraintType(1))
                                If KeepCurrentlySelected Then
                                    ConstraintName = JctConstraints.ConstraintSet(SetColumn - 1).SetName
                                    AlreadyConstrained = JctObj(PipeIndex).SpecificJunctionType.FindConstraint(ConstraintName, iConstraint)
                                    If AlreadyConstrained Then
                                        CheckedCount = CheckedCount + 1
                                    End If
                                Else
                                    AlreadyConstrained = False
                                End If
                            Case Else
                                Include = True
                        End Select
                        ' The cell data string mirrors the check state, so other code can read
                        ' "checked" or "unchecked" without asking the grid's check property.
                        If Include Then
                            If AlreadyConstrained Then
                                .Cell(CellPropertySettings.flexcpChecked, i, SetColumn) = CellCheckedSettings.flexChecked
                                CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "checked", i, SetColumn)
                            Else
                                .Cell(CellPropertySettings.flexcpChecked, i, SetColumn) = CellCheckedSettings.flexUnchecked
                                CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "unchecked", i, SetColumn)
                            End If
                            .Cell(CellPropertySettings.flexcpPictureAlignment, i, SetColumn) = PictureAlignmentSettings.flexPicAlignCenterCenter

                            CommonControls.ClearGridHatching(GRD_DesignReqApplication, i, SetColumn)
                        Else
                            ' An excluded cell gets no box and black diagonal hatching. If the
                            ' junction already carries the constraint, it is removed below, so the
                            ' object never holds a requirement the grid can't show.
                            .Cell(CellPropertySettings.flexcpChecked, i, SetColumn) = CellCheckedSettings.flexNoCheckbox
                            CommonControls.SetGridHatchStyle(GRD_DesignReqApplication, HatchStyle.DarkDownwardDiagonal, i, SetColumn)
                            CommonControls.SetGridHatchForeColor(GRD_DesignReqApplication, System.Drawing.Color.Black, i, SetColumn)

                            If AlreadyConstrained Then
                                Select Case ActiveDesignReqObjType
                                    Case constraintTypeEnum.constraintPipes
                                        PipeObj(PipeIndex).RemoveConstraint(ConstraintName, iConstraint)
                                    Case constraintTypeEnum.constraintPumps
                                        JctObj(PipeIndex).JPump.RemoveConstraint(ConstraintName, iConstraint)
                                    Case constraintTypeEnum.constraintCVs
                                        JctObj(PipeIndex).JControlValve.RemoveConstraint(ConstraintName, iConstraint)
                                    Case constraintTypeEnum.constraintJcts
                                        JctObj(PipeIndex).SpecificJunctionType.RemoveConstraint(ConstraintName, iConstraint)
                                End Select
                            End If
                        End If
                    End If
                    'Check if need to merge previous rows because there were cases within DDC or if at end of loop
                    If ((PipeIndex = 0 And Not .TextMatrix(i, 0) = "         *Dependent Design Case" And Not MergeFlag) Or (i = .Rows - 1 And Not MergeFlag)) And ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then
                        ' With no pipes in the group, the header gets no box. Otherwise none
                        ' ticked gives flexTSGrayed, some ticked gives flexTSChecked, and all
                        ' ticked gives flexTSUnchecked. For example, 3 pipes with 2 ticked gives
                        ' flexTSChecked.
                        If PipeCount <> 0 Then
                            If CheckedCount = 0 Then
                                .Cell(CellPropertySettings.flexcpChecked, StartRow, SetColumn) = CellCheckedSettings.flexTSGrayed
                            ElseIf PipeCount <> CheckedCount Then
                                .Cell(CellPropertySettings.flexcpChecked, StartRow, SetColumn) = CellCheckedSettings.flexTSChecked
                            Else
                                .Cell(CellPropertySettings.flexcpChecked, StartRow, SetColumn) = CellCheckedSettings.flexTSUnchecked
                            End If

                            .Cell(CellPropertySettings.flexcpPictureAlignment, StartRow, SetColumn) = PictureAlignmentSettings.flexPicAlignCenterCenter
                        Else
                            .Cell(CellPropertySettings.flexcpChecked, StartRow, SetColumn) = CellCheckedSettings.flexNoCheckbox
                        End If
                        ' The closing row becomes the header of the next group, and all counters
                        ' start again.
                        StartRow = i
                        PipeCount = 0
                        CheckedCount = 0
                        MergeFlag = False
                        MergeCol = 0
                        MergeCheckedCount = 0
                        MergePipeCount = 0
                    ' A dependent-design-case row opens a sub-group. Its row number is kept in
                    ' MergeCol, so its own summary box can be set when the sub-group closes.
                    ElseIf .TextMatrix(i, 0) = "         *Dependent Design Case" Then
                        MergeFlag = True
                        MergeCol = i
                        MergeCheckedCount = 0
                        MergePipeCount = 0
                    ElseIf ((PipeIndex = 0 And MergeFlag) Or i = .Rows - 1) And ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then
                        If PipeCount <> 0 Then
                            If CheckedCount + MergeCheckedCount = 0 Then
                                .Cell(CellPropertySettings.flexcpChecked, StartRow, SetColumn) = CellCheckedSettings.flexTSGrayed
                            ElseIf PipeCount + MergePipeCount <> CheckedCount + MergeCheckedCount Then
                                .Cell(CellPropertySettings.flexcpChecked, StartRow, SetColumn) = CellCheckedSettings.flexTSChecked
                            Else
                                .Cell(CellPropertySettings.flexcpChecked, StartRow, SetColumn) = CellCheckedSettings.flexTSUnchecked
                            End If
                            .Cell(CellPropertySettings.flexcpPictureAlignment, StartRow, SetColumn) = PictureAlignmentSettings.flexPicAlignCenterCenter
                        Else
                            .Cell(CellPropertySettings.flexcpChecked, StartRow, SetColumn) = CellCheckedSettings.flexNoCheckbox
                        End If
                        ' The dependent-case row is summed only over its own pipes. In the example
                        ' above that is 2 against 1, so it also gets flexTSChecked.
                        If MergePipeCount <> 0 Then
                            If MergeCheckedCount = 0 Then
                                .Cell(CellPropertySettings.flexcpChecked, MergeCol, SetColumn) = CellCheckedSettings.flexTSGrayed
                            ElseIf MergePipeCount <> MergeCheckedCount Then
                                .Cell(CellPropertySettings.flexcpChecked, MergeCol, SetColumn) = CellCheckedSettings.flexTSChecked
                            Else
                                .Cell(CellPropertySettings.flexcpChecked, MergeCol, SetColumn) = CellCheckedSettings.flexTSUnchecked
                            End If

                            .Cell(CellPropertySettings.flexcpPictureAlignment, MergeCol, SetColumn) = PictureAlignmentSettings.flexPicAlignCenterCenter
                        Else
                            .Cell(CellPropertySettings.flexcpChecked, MergeCol, SetColumn) = CellCheckedSettings.flexNoCheckbox
                        End If
                        StartRow = i
                        PipeCount = 0
                        CheckedCount = 0
                        MergeFlag = False
                        MergeCol = 0
                        MergeCheckedCount = 0
                        MergePipeCount = 0
                    End If
                    ' This clears the box on whatever StartRow is current after the grouping step
                    ' above.
                    If PipeIndex < 0 Then
                        .Cell(CellPropertySettings.flexcpChecked, StartRow, SetColumn) = CellCheckedSettings.flexNoCheckbox
                    End If
                End If
            Next
            ' Repaints the grid so the new check states and hatching show at once.
            .Refresh()
        End With
    End Sub
    ''' <summary>
    ''' Deletes every design requirement set of the active object type, after asking the user to
    ''' confirm.
    ''' </summary>
    Private Sub BTN_DeleteAllDR_Click(sender As Object, e As EventArgs) Handles BTN_DeleteAllDR.Click
        ' A row count of one or less means only the header is left, so there is nothing to delete.
        If GRD_DesignRequirements.Rows <= 1 Then
            ShowMessage("There are no design requirements to delete.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Dim temp As String
        Select Case ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes
                temp = "This will delete ALL design requirements from all pipes. Do you want to continue?"
            Case constraintTypeEnum.constraintPumps
                temp = "This will delete ALL design requirements from all compressors/fans. Do you want to continue?"
            Case constraintTypeEnum.constraintCVs
                temp = "This will delete ALL design requirements from all control valves. Do you want to continue?"
            Case constraintTypeEnum.constraintJcts
                temp = "This will delete ALL design requirements from all general junctions. Do you want to continue?"
        End Select
        ' The default button is Button1, which is Yes in a Yes/No box. Pressing Enter goes ahead
        ' with the delete.
        Dim Response As System.Windows.Forms.DialogResult = ShowMessage(temp, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        If Response = Windows.Forms.DialogResult.No Then Exit Sub
        Dim b As Boolean
        Dim i As Integer
        Select Case ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes
                ' The sets are deleted from the highest index down. Removing set i and grid row i
                ' then never shifts the positions of the sets and rows still waiting to be
                ' deleted.
                For i = PipeConstraints.NumConstraintSets To 1 Step -1
                    b = DeletePipeConstraintSet(i, False)
                    ' A grid row is removed only when its set was deleted, so the grid stays in
                    ' line with the sets that remain.
                    If b Then GRD_DesignRequirements.RemoveItem(i)
                Next i
            Case constraintTypeEnum.constraintPumps
                For i = PumpConstraints.NumConstraintSets To 1 Step -1
                    b = DeletePumpConstraintSet(i, False)
                    If b Then GRD_DesignRequirements.RemoveItem(i)
                Next i
            Case constraintTypeEnum.constraintCVs
                For i = CVConstraints.NumConstraintSets To 1 Step -1
                    b = DeleteCVConstraintSet(i, False)
                    If b Then GRD_DesignRequirements.RemoveItem(i)
                Next i
            Case constraintTypeEnum.constraintJcts
                For i = JctConstraints.NumConstraintSets To 1 Step -1
                    b = DeleteJctConstraintSet(i, False)
                    If b Then GRD_DesignRequirements.RemoveItem(i)
                Next i
        End Select
        FORMSizingPanel.SetModelSaveFlag()
        ' The indices are reset once, after all removals, rather than after each row.
        ResetGridIndices(GRD_DesignRequirements)
    End Sub
    ''' <summary>
    ''' Blocks edits to cells that must not change. Each check can only set Cancel to True and never
    ''' back to False, so any one check is enough to block the edit.
    ''' </summary>
    Private Sub GRD_DesignReqApplication_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DesignReqApplication.BeforeEdit
        ' A locked panel cancels the edit, but the checks below still run. They can only add to
        ' the cancel.
        If OptimizationData.PanelLockStatus(3) Then
            e.Cancel = True
        End If
        If ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then
            ' The checks use the cell under the mouse, held in DRA_MouseRow and DRA_MouseCol, not
            ' the event's own row and column. Those fields must be current when an edit begins.
            If CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, 0) = "No Pipe" Then e.Cancel = True
        End If
        If DRA_MouseRow = 0 Then e.Cancel = True
        If CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, 0) = "DDC" Then e.Cancel = True
        If DRA_MouseCol = 0 Then e.Cancel = True
        ' For junctions, column 1 is the reserved column ahead of the set columns, so it can't be
        ' edited.
        If ActiveDesignReqObjType = constraintTypeEnum.constraintJcts And DRA_MouseCol = 1 Then e.Cancel = True
    End Sub
    ''' <summary>
    ''' Puts PNL_AssignDR, SPL_DR and PNL_DefineDR in that order in PNL_DR.Controls, but only when
    ''' both panels are expanded.
    ''' </summary>
    Public Sub RefreshForm()
        ' The empty branch leaves things alone when the order is already right, so no reordering
        ' happens.
        If PNL_DR.Controls(0) Is PNL_AssignDR And PNL_DR.Controls(1) Is SPL_DR And PNL_DR.Controls(2) Is PNL_DefineDR Then
        ElseIf PNL_DefineDR.IsExpanded And PNL_AssignDR.IsExpanded Then
            ' Each BringToFront moves its control to index 0. Calling them as define, splitter,
            ' assign therefore leaves assign at 0, splitter at 1 and define at 2, which is the
            ' order tested above.
            PNL_DefineDR.BringToFront()
            SPL_DR.BringToFront()
            PNL_AssignDR.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' The panel order is checked again each time the define panel is shown or hidden.
    ''' </summary>
    Private Sub PNL_DefineDR_VisibleChanged(sender As Object, e As EventArgs) Handles PNL_DefineDR.VisibleChanged
        RefreshForm()
    End Sub


End Class
