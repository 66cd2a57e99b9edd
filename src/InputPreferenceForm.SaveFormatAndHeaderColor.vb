' Event handlers for the input preference form. Buttons set, clear or invert selections in the
' pipe and junction parameter lists and refresh their "Selected:" count labels. Other handlers
' edit the scenario color grid, pick a grid header color and scroll two grids by mouse wheel. Both
' save handlers call Transfer_ModelData before anything is written, then write either a .dat file
' or the user defaults, and return focus to BTN_OK. Several pipe-list and color edits uncheck
' CHK_DB as a side effect.
Imports System.Text

Partial Friend Class InputPreferenceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes mode 1 to ListSelect; the sibling handlers pass 0 for none and -1 for all, always
    ''' with LST_PipeInputs or LST_JctInputs.
    ''' </summary>
    Private Sub BTN_SelectPipeParameters_Invert_Click(sender As Object, e As EventArgs) Handles BTN_SelectPipeParameters_Invert.Click
        ' Only pipe-parameter edits uncheck CHK_DB; the junction handlers below leave it
        ' untouched.
        If Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        CommonControls.ListSelect(1, Me.LST_PipeInputs, True)
        ' The count label is rebuilt after every selection change so it never lags the list.
        Me.LBL_PipeParamCount.Text = CommonControls.BuildSelectedItemCountDescription(Me.LST_PipeInputs, 0, "Selected:")
    End Sub
    Private Sub BTN_SelectPipeParameters_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectPipeParameters_None.Click
        If Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        CommonControls.ListSelect(0, Me.LST_PipeInputs, True)
        Me.LBL_PipeParamCount.Text = CommonControls.BuildSelectedItemCountDescription(Me.LST_PipeInputs, 0, "Selected:")
    End Sub
    ''' <summary>
    ''' Unlike the pipe buttons, junction selection changes do not touch CHK_DB.
    ''' </summary>
    Private Sub BTN_SelectJctParameters_All_Click(sender As Object, e As EventArgs) Handles BTN_SelectJctParameters_All.Click
        CommonControls.ListSelect(-1, Me.LST_JctInputs, True)
        Me.LBL_JctParamCount.Text = CommonControls.BuildSelectedItemCountDescription(Me.LST_JctInputs, 0, "Selected:")
    End Sub
    Private Sub BTN_SelectJctParameters_Invert_Click(sender As Object, e As EventArgs) Handles BTN_SelectJctParameters_Invert.Click
        CommonControls.ListSelect(1, Me.LST_JctInputs, True)
        Me.LBL_JctParamCount.Text = CommonControls.BuildSelectedItemCountDescription(Me.LST_JctInputs, 0, "Selected:")
    End Sub
    Private Sub BTN_SelectJctParameters_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectJctParameters_None.Click
        CommonControls.ListSelect(0, Me.LST_JctInputs, True)
        Me.LBL_JctParamCount.Text = CommonControls.BuildSelectedItemCountDescription(Me.LST_JctInputs, 0, "Selected:")
    End Sub
    Private Sub BTN_ClearAllColor_Click(sender As Object, e As EventArgs) Handles BTN_ClearAllColor.Click

        ' CHK_DB is unchecked before the question is asked, so it stays unchecked even when the
        ' user answers No.
        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Const MSG As String = "Are you sure that you want to clear all the colors?"
        ' Button2 makes No the default, so pressing Enter does not wipe the colors.
        Dim rcode As DialogResult = ShowMessage(MSG,
                                                     MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
        If rcode = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The selection is cleared before SetupScenarioColorGrid rebuilds the grid, then the data
        ' change grid is refreshed and the color grid resized.
        Me.GRD_ScenarioColors.Row = -1
        SetupScenarioColorGrid()
        SetDataChangeGrid()
        CommonControls.SizeGridGeneric(GRD_ScenarioColors, 10, 0, False, False)

    End Sub
    Private Sub BTN_RemoveColor_Click(sender As Object, e As EventArgs) Handles BTN_RemoveColor.Click
        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' Row 0 is not a removable row, and -1 means nothing is selected, so only rows above 0
        ' pass.
        If Not Me.GRD_ScenarioColors.Row > 0 Then
            Dim msg As String = "No scenario color selected yet. Please click on a color to select it."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
            Exit Sub
        End If
        Dim r As Integer
        With Me.GRD_ScenarioColors
            .RemoveItem(.Row)
            r = 0
            Dim i As Integer
            ' Data rows are relabelled from the bottom up, skipping the last row. Example: with 4
            ' rows left, row 2 becomes "Ancestor #1", row 1 "Ancestor #2" and row 3 "Current".
            For i = (.Rows - 2) To 1 Step -1
                r = r + 1
                .TextMatrix(i, 0) = "Ancestor #" & CStr(r)
            Next
            ' When only row 0 remains there is no data row to mark as Current.
            If .Rows > 1 Then
                .TextMatrix(.Rows - 1, 0) = "Current"
            End If
            ' The selection is reset so the next Remove needs a fresh click, and the data change
            ' grid is rebuilt from the updated colors.
            .Row = -1
            SetDataChangeGrid()
        End With
    End Sub
    Private Sub BTN_SaveControlFormat_Click(sender As Object, e As EventArgs) Handles BTN_SaveControlFormat.Click

        ' ---------------------------------------------------------
        ' This routine saves the control parameter file
        ' ---------------------------------------------------------

        Dim FN As Integer
        Dim rcode As DialogResult
        Dim MSG As StringBuilder
        Const Fext As String = ".dat"

        'Transfer current data model data to permanent model data
        Call Transfer_ModelData()

        ' ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        ' Display Save File Dialog
        ' ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        rcode = DisplaySaveFileDialog("Save Model Data Preferences As",
                                      "Data (*.dat)|*.dat",
                                      Fext, "*" & Fext, Me, Nothing, True)
        ' Transfer_ModelData has already run, so cancelling still leaves the form data
        ' transferred.
        If rcode = DialogResult.Cancel Then Exit Sub
        ' Err.Number carries any legacy error left by the dialog; CMDialogErrorCheck turns it into
        ' text, shown indented by six spaces.
        If Err.Number <> 0 Then
            MSG = New StringBuilder()
            MSG.AppendLine("The following error occurred while saving to file:")
            MSG.AppendLine()
            MSG.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(MSG.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        ' Write Control Data to File
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' FreeFile supplies an unused file number; OpenMode.Output overwrites any existing file. A
        ' title line and a section header from the first database object come first, then
        ' SaveMDPref writes the body through the same number before the file is closed.
        FN = FreeFile()
        FileOpen(FN, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        PrintLine(FN, AFTAppNameVer & " Model Data Preferences")
        PrintLine(FN, COMPDATA.DatabaseObj(1).GetDBSectionHeader(9, False))
        Call SaveMDPref(FN)
        FileClose(FN)

        ' Focus is moved only when BTN_OK can take it.
        With Me.BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' The transfer runs before the confirmation, so answering No still transfers the form data but
    ''' writes no defaults.
    ''' </summary>
    Private Sub BTN_SaveAsDefaults_Click1(sender As Object, e As EventArgs) Handles BTN_SaveAsDefaults.Click
        Dim rcode As Integer

        'Transfer current form data to permanent model data
        Call Transfer_ModelData()

        ' ~~~~~~~~~~~~~~~~~~~~~~
        ' Save UI Defaults
        ' ~~~~~~~~~~~~~~~~~~~~~~
        Const MSG As String = "Setting current window selections as the default will erase all previous user default settings. Are you sure you want to change the user defaults?"
        ' Here Button1 (Yes) is the default, unlike the clear-colors prompt.
        rcode = ShowMessage(MSG,
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        If rcode = DialogResult.Yes Then
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Write_INI_MDPref()
            With Me.BTN_OK
                If .Visible And .Enabled Then .Focus()
            End With
            Windows.Forms.Cursor.Current = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' CheckedChanged also fires on the option being unchecked, so each handler acts only when its
    ''' own option turns on.
    ''' </summary>
    Private Sub OPT_GridHeaderColor_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridHeaderColor.CheckedChanged
        If Me.OPT_GridHeaderColor.Checked Then
            Me.TXT_GridHeaderColor.Enabled = True
            Me.BTN_SetGridHeaderColor.Enabled = True
        End If
    End Sub
    Private Sub OPT_GridHeaderBW_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridHeaderBW.CheckedChanged
        If Me.OPT_GridHeaderBW.Checked Then
            Me.TXT_GridHeaderColor.Enabled = False
            Me.BTN_SetGridHeaderColor.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The dialog starts from the text box's back color, which serves as the stored header color;
    ''' Cancel leaves it unchanged.
    ''' </summary>
    Private Sub BTN_SetGridHeaderColor_Click(sender As Object, e As EventArgs) Handles BTN_SetGridHeaderColor.Click
        Try
            With FORMMDI.CMDialogColor
                .Color = Me.TXT_GridHeaderColor.BackColor
                .FullOpen = True
                Dim rcode As DialogResult = .ShowDialog()
                If rcode = Windows.Forms.DialogResult.Cancel Then Exit Sub
                Me.TXT_GridHeaderColor.BackColor = .Color
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the visible-pipe count after each selection change.
    ''' </summary>
    Private Sub LST_ShowPipes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_ShowPipes.SelectedIndexChanged
        Me.LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(Me.LST_ShowPipes, 0, "Selected:")
    End Sub
    ''' <summary>
    ''' Same count refresh for the junction list.
    ''' </summary>
    Private Sub LST_ShowJcts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_ShowJcts.SelectedIndexChanged
        Me.LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(Me.LST_ShowJcts, 0, "Selected:")
    End Sub
    ''' <summary>
    ''' Wheel up scrolls back two rows only when the top row is at least 1; wheel down scrolls
    ''' forward only while the last row is still below the visible area.
    ''' </summary>
    Private Sub GRD_DataChangeFormat_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_DataChangeFormat.MouseWheel
        With Me.GRD_DataChangeFormat
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 2
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 2
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same rule as the data change grid but moving five rows per wheel notch.
    ''' </summary>
    Private Sub GRD_ScenarioColors_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_ScenarioColors.MouseWheel
        With Me.GRD_ScenarioColors
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

End Class
