Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic

Partial Friend Class GSCForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_MoveVariable_Down As System.Windows.Forms.Button
    Public WithEvents BTN_MoveVariable_Up As System.Windows.Forms.Button
    Public WithEvents BTN_MoveGoal_Down As System.Windows.Forms.Button
    Public WithEvents BTN_MoveGoal_Up As System.Windows.Forms.Button
    Public WithEvents LBL_BetaInitial As System.Windows.Forms.Label
    Public WithEvents CMB_GoalSeekingMethod As AFTComboBox
    Public WithEvents LBL_GoalSeekingMethod As System.Windows.Forms.Label
    Public WithEvents CMB_SearchMethod As AFTComboBox
    Public WithEvents LBL_SearchMethod As System.Windows.Forms.Label
    Public WithEvents TXT_BetaInitial As System.Windows.Forms.TextBox

    Private Sub BTN_SetAsDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetAsDefault.Click
        Dim response As System.Windows.Forms.DialogResult
        Dim msg As String
        Dim Temp As OptimizationInfo

        Temp.Initialize()

        Try


            msg = "Setting current window solution control preferences as the default will erase all previous user default settings. Are you sure you want to change the user defaults?"
            response = CodeBase.COMMON.ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

            If (response = DialogResult.Yes) Then

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                'First copy to temp
                Temp.CopyMeFrom(GSCData)
                ' Save control data to temp
                TransferGSCOptParameters()
                ' Write new defaults to ini file
                CodeBase.IOFILES.Write_INI_GSCPreferences()

                'Return from temp -don't want changes in preferences to effect settings since form may remain up if an error occurs
                GSCData.CopyMeFrom(Temp)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                With BTN_OK
                    ' In the viewer edition BTN_OK is hidden and disabled, so focus moves to it
                    ' only when the user can actually press it.
                    If .Visible And .Enabled Then
                        .Focus()
                    End If
                End With
            End If

        Catch ex As System.Exception
            CodeBase.COMMON.ShowMessage(ex, Me, "")

        End Try

    End Sub

    Friend Sub SetInitialInfo()

        'Show Variables tab first
        Me.TAB_Specs.SelectedTab = Me.TAB_Variables

        ' LoadFlag stays True for all of the loading below and is cleared only at the very end,
        ' after the viewer setup.
        Me.LoadFlag = True
        ' Make modeless.
        CodeBase.CommonControls.SetFormStyles(Me, 0)

        ' Assign constants to properly translate between
        ' variable names used in database and those used in program.
        JunctionConstant = "Junction"
        PipeConstant = "Pipe"
        GroupConstant = "Group"
        GroupMaxMinConstant = "Group Max/Min"
        GroupSumConstant = "Group Sum"
        NullConstant = "(None)"
        PointConstant = "Point"
        DifferentialConstant = "Differential"
        InletConstant = "Inlet"
        OutletConstant = "Outlet"
        EqualConstant = "="
        GreaterConstant = ">="
        LesserConstant = "<="
        NAConstant = "NA"

        With Me
            ' Default display filter setting is Display All.
            .OPT_DisplayVariables_All.Checked = True
            .OPT_DisplayGoals_All.Checked = True

            'Set the back up to inital cleared state
            GSCOptimizationBack.Initialize()

            .BTN_Defaults.Text = Trim(AppName) & " Default"

            'Cleanup tags on unattached objects to avoid stale tags
            COMPDATA.JctTagRegister.CleanUpDeletedTags(False)
            COMPDATA.PipeTagRegister.CleanUpDeletedTags(False)
            'Remove any unused special tags for this manager
            GlobalMod.GSCManager.ClearAllUnusedTags()
            ' Make back-up copy of data. The purpose of this is in case the
            ' user decides to cancel his or her work upon exiting this window.
            ' In such a case, data can be restored from the back-up copy.
            BackupData()

            ' Convert internal model units to user units. Load data into grids.
            ' Granted, it may seem a bit inefficient or indirect to read data
            ' from the program's variables, and then transfer it to the grid,
            ' all when it is already on the same form. However, by maintaining
            ' the original structure of the program, great reduction in effort
            ' is achieved.

            ' 11/12/09(For the fixing of #559) Setup Variable Name and/or Property pick list object from GSC Manager

            SetupSortedObjects()
            SetupGridVariable()
            SetupGridGoal()
            LoadGSCVariables()
            LoadGSCGoals()
            LoadGSCOptParameters()


            'Hide last, helper column
            .GRD_Goals.ColHidden(12) = True

            ' Select first row, first column of grids, so that the indicator
            ' arrow shows up properly.
            If .GRD_Variables.Rows > 1 Then .GRD_Variables.Select(1, 1)
            If .GRD_Goals.Rows > 1 Then .GRD_Goals.Select(1, 1)

            'In viewer version, actual property values should not be changed
            'Disable OK button
            'Change cancel button to Close
            If ViewerVersion Then
                With Me.BTN_OK
                    .Enabled = False
                    .Visible = False
                End With
                Me.BTN_Cancel.Text = "Close"
                Me.LBL_ReadOnly.Visible = True
            End If


            LoadFlag = False
        End With

    End Sub


    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' User is cancelling out of form. Thus, restore back-up copy of data.
        RestoreData()

        ' Return to main form.
        Me.Close()

    End Sub

    Private Sub BTN_DeleteAllGoals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteAllGoals.Click
        Dim response As System.Windows.Forms.DialogResult
        Dim msg As String

        With GRD_Goals
            If .Rows > 1 Then
                msg = "Delete all goals?"
                response = CodeBase.COMMON.ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                If (response = DialogResult.Yes) Then
                    ' Setting Rows to 1 keeps only the header row, which removes every goal row at
                    ' once.
                    .Rows = 1
                End If
            End If

            ' The info label shows only while at least one goal row remains.
            If .Rows >= 2 Then
                Me.LBL_GoalInfo.Visible = True
            Else
                Me.LBL_GoalInfo.Visible = False
            End If

        End With
    End Sub

    Private Sub BTN_DeleteAllVariables_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteAllVariables.Click
        Dim response As System.Windows.Forms.DialogResult
        Dim msg As String

        With GRD_Variables
            If .Rows > 1 Then
                msg = "Delete all variables?"
                response = CodeBase.COMMON.ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                If (response = DialogResult.Yes) Then
                    ' Setting Rows to 1 keeps only the header row, which removes every variable
                    ' row at once.
                    .Rows = 1
                End If
            End If

            ' The info label shows only while at least one variable row remains.
            If .Rows >= 2 Then
                Me.LBL_VariableInfo.Visible = True
            Else
                Me.LBL_VariableInfo.Visible = False
            End If

            ' The method resets on every click, even when the user answers No or the grid was
            ' already empty.
            CMB_GoalSeekingMethod.AFTListSetSelectedItem(0, True)

        End With
    End Sub

    Private Sub BTN_DeleteGoal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteGoal.Click
        Dim response As System.Windows.Forms.DialogResult
        Dim msg As System.Text.StringBuilder

        With GRD_Goals

            ' Row 0 is the header, so a value above 0 means a data row is selected.
            If .Row > 0 Then
                msg = New System.Text.StringBuilder
                response = CodeBase.COMMON.ShowMessage(msg.Append("Delete Row ").Append(CommonStrings.ToSTR(.Row)).Append("?").ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                If (response = DialogResult.Yes) Then
                    ' Removing a row shifts the rows below it up by one, so the indices are reset
                    ' across the grid.
                    .RemoveItem(.Row)
                    ResetGridIndices(GRD_Goals)
                End If

            Else
                response = CodeBase.COMMON.ShowMessage("No row is selected for deletion.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If

            If .Rows >= 2 Then
                Me.LBL_GoalInfo.Visible = True
            Else
                Me.LBL_GoalInfo.Visible = False
            End If

        End With
    End Sub

    Private Sub BTN_DeleteVariable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteVariable.Click
        Dim response As System.Windows.Forms.DialogResult
        Dim msg As System.Text.StringBuilder

        With GRD_Variables

            If .Row > 0 Then
                msg = New System.Text.StringBuilder
                response = CodeBase.COMMON.ShowMessage(msg.Append("Delete Row ").Append(CommonStrings.ToSTR(.Row)).Append("?").ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                If (response = DialogResult.Yes) Then
                    ' Removing a row shifts the rows below it up by one, so the indices are reset
                    ' across the grid.
                    .RemoveItem(.Row)
                    ResetGridIndices(GRD_Variables)
                End If
            Else
                response = CodeBase.COMMON.ShowMessage("No row is selected for deletion.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If

            If .Rows >= 2 Then
                Me.LBL_VariableInfo.Visible = True
            Else
                Me.LBL_VariableInfo.Visible = False
            End If

            ' If fewer than two rows are checked in column 1, the goal seeking method goes back to
            ' the first list entry.
            If CommonControls.NumberOfSelectedItemsInGrid(GRD_Variables, 1) < 2 Then CMB_GoalSeekingMethod.AFTListSetSelectedItem(0, True)

        End With

    End Sub

    Private Sub BTN_DuplicateGoal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DuplicateGoal.Click
        Dim ThisRow As Integer
        Dim CopyRow As Integer
        Dim Col As Integer

        With GRD_Goals
            If .Rows = 1 Then
                CodeBase.COMMON.ShowMessage("Nothing to duplicate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            ElseIf (.Row = 0) And (.Rows > 2) Then
                CodeBase.COMMON.ShowMessage("Please first select a row to duplicate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                If (.Row = 0) And (.Rows = 2) Then
                    CopyRow = 1
                Else
                    CopyRow = .Row
                End If
                Call BTN_NewGoal_Click(BTN_NewGoal, New System.EventArgs())
                ' The copy goes into the last row, which is read after the New handler has run.
                ThisRow = .Rows - 1
                ' Column 1 holds a checkbox, so its checked state is copied instead of its text.
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, ThisRow, 1, ThisRow, 1) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CopyRow, 1, CopyRow, 1)
                ' Both the text and the cell Data are copied, so values kept behind the shown text
                ' come along with the row.
                For Col = 2 To 13
                    .TextMatrix(ThisRow, Col) = .TextMatrix(CopyRow, Col)
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, ThisRow, Col, ThisRow, Col) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CopyRow, Col, CopyRow, Col)
                Next Col
            End If
        End With
    End Sub

    Private Sub BTN_DuplicateVariable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DuplicateVariable.Click
        Dim ThisRow As Integer
        Dim CopyRow As Integer
        Dim Col As Integer

        With GRD_Variables
            If .Rows = 1 Then
                CodeBase.COMMON.ShowMessage("Nothing to duplicate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            ElseIf (.Row = 0) And (.Rows > 2) Then
                CodeBase.COMMON.ShowMessage("Please first select a row to duplicate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                If (.Row = 0) And (.Rows = 2) Then
                    CopyRow = 1
                Else
                    CopyRow = .Row
                End If
                Call BTN_NewVariable_Click(BTN_NewVariable, New System.EventArgs())
                ThisRow = .Rows - 1
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, ThisRow, 1, ThisRow, 1) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CopyRow, 1, CopyRow, 1)
                ' Both the text and the cell Data are copied for the variable columns 2 to 8.
                For Col = 2 To 8
                    .TextMatrix(ThisRow, Col) = .TextMatrix(CopyRow, Col)
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, ThisRow, Col, ThisRow, Col) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CopyRow, Col, CopyRow, Col)
                Next Col
            End If
        End With
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        CodeBase.Dialog.Get_Help(4003)
    End Sub

End Class
