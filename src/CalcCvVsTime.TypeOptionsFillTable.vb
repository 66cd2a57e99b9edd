' Builds and edits the valve loss tables in this partial form: a Cv or Kv versus open percent
' table (LocalPctOpen shown in GRD_CvVsOpenPercent) and a Cv or Kv versus time table
' (LocalCvVsTime shown in GRD_CvVsTime). The OPT_Type option handlers rearrange the input controls
' for each profile type and clear both tables. BTN_FillTable generates the percent table from the
' full open loss and an increment, using either a linear or an equal percentage formula, and
' mirrors it into the grid. Key and leave handlers validate the text boxes and enable the buttons
' once the inputs they need are filled. Clearing the percent table always clears the time table
' too, because the time table is built from it. BTN_Transfer records the chosen profile type and
' closes the dialog with OK.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraEditors
Imports EGIS.ShapeFileLib
Imports System.Math
Imports AFTLibrary4V.Enumerations
Imports ArrowToolBase

Partial Friend Class CalcCvVsTime
    Inherits System.Windows.Forms.Form

#Region " Clears "

    ''' <summary>
    ''' Switching between opening and closing makes any existing Cv vs. Time data stale, so it is
    ''' discarded.
    ''' </summary>
    Private Sub OPT_Transient_Opening_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Transient_Opening.CheckedChanged
        ClearCvVsTimeGrid()
    End Sub

    Private Sub OPT_Transient_Closing_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Transient_Closing.CheckedChanged
        ClearCvVsTimeGrid()
    End Sub

    ''' <summary>
    ''' Clears the grid cells, restores the headers, and empties the backing data set so that the
    ''' grid and LocalCvVsTime stay in step.
    ''' </summary>
    Private Function ClearCvVsTimeGrid()
        '   clears and initializes the Cv vs Time Grid
        GRD_CvVsTime.Clear()
        SetCvVsTimeGridHeaders()

        LocalCvVsTime.ClearAllXYData()
        ' Only one Y column is kept, holding the single Cv or Kv value for each time.
        LocalCvVsTime.ResetNumYGroups(1)
    End Function

    ''' <summary>
    ''' Both grids are wrapped in BeginUpdate/EndUpdate so that they repaint only once, after the
    ''' percent grid and the dependent time grid have both been reset.
    ''' </summary>
    Private Function ClearCvVsOpenPctGrid()  '   clear grids CvVsPct Data and Cv vs. Time data

        With GRD_CvVsOpenPercent
            .BeginUpdate()
            GRD_CvVsTime.BeginUpdate()
            GRD_CvVsOpenPercent.Clear()
            SetCvVsOpenPercentGridHeaders()

            LocalPctOpen.ClearAllXYData()
            LocalPctOpen.ResetNumYGroups(1) ' set to 1 for single column cv entry

            ' In the user defined mode the full open loss is part of the user's own table, so it
            ' is cleared along with the grid. In the other modes it is kept, because it is the
            ' input that regenerates the table.
            If OPT_Type_UserDefined.Checked Then
                TXT_FullOpenLoss.Text = ""
            End If
            ' Returns the predefined profile list to its first entry, if the list has any.
            If cmb_PreDefinedValues.Items.Count > 0 Then
                cmb_PreDefinedValues.SelectedIndex = 0
            End If
        End With

        ' Called while both grids are still in update mode, so the time grid clears without an
        ' extra repaint.
        ClearCvVsTimeGrid()

        ' The EndUpdate calls pair with the BeginUpdate calls above and must run on every path, or
        ' the grids stop redrawing.
        GRD_CvVsOpenPercent.EndUpdate()
        GRD_CvVsTime.EndUpdate()
    End Function

#End Region

#Region " Graphs "

    ' Called in cvVsPct, CvVsPct, and cvVsTime grid values have been updated
    Private Sub UpdateGraphs(ByRef GraphType As graphtypeEnum, ByRef LocalDataSet As CRawDataSet)

        ' An empty data set shows no graph at all. Otherwise the axis labels are set on the data
        ' set before it is passed to the graph display.
        With LocalDataSet
            If .NumDataPoints <= 0 Then
                Exit Sub
            End If
            Select Case GraphType
                Case graphtypeEnum.graphtypeCvVsOpenPercent
                    .XUnits = "Open Percent"

                    ' The Y label and the title follow whether losses are entered as Cv or Kv. If
                    ' LocalCvOrKv is neither of these, no graph is shown.
                    Select Case LocalCvOrKv
                        Case ValveLossType.ValveLossOptionCV
                            .YUnits(1) = "Cv"
                            CommonControls.DisplayQuickGraphData(Me, LocalDataSet, "", "", "Cv vs. Open Percent")
                        Case ValveLossType.ValveLossOptionKV
                            .YUnits(1) = "Kv"
                            CommonControls.DisplayQuickGraphData(Me, LocalDataSet, "", "", "Kv vs. Open Percent")
                    End Select

                Case graphtypeEnum.graphtypeCvVsTime
                    ' The time axis label uses the user's preferred time unit, for example "Time
                    ' (sec)" when that unit is seconds.
                    .XUnits = "Time (" & COMPDATA.ParameterData.PreferredUnits(ParameterTypeENUM.ParameterTypeTime) & ")"

                    Select Case LocalCvOrKv
                        Case ValveLossType.ValveLossOptionCV
                            .YUnits(1) = "Cv"
                            CommonControls.DisplayQuickGraphData(Me, LocalDataSet, "", "", "Cv vs. Time")
                        Case ValveLossType.ValveLossOptionKV
                            .YUnits(1) = "Kv"
                            CommonControls.DisplayQuickGraphData(Me, LocalDataSet, "", "", "Kv vs. Time")
                    End Select
            End Select

        End With

    End Sub

    Private Sub BTN_ShowGraph_CvVsOpenPercent_Click(sender As Object, e As EventArgs) Handles BTN_ShowGraph_CvVsOpenPercent.Click
        UpdateGraphs(graphtypeEnum.graphtypeCvVsOpenPercent, LocalPctOpen)
    End Sub

    Private Sub BTN_ShowGraph_CvVsTime_Click(sender As Object, e As EventArgs) Handles BTN_ShowGraph_CvVsTime.Click
        UpdateGraphs(graphtypeEnum.graphtypeCvVsTime, LocalCvVsTime)
    End Sub

#End Region

#Region " TXT_FullOpenLoss Events "

    ''' <summary>
    ''' Enables BTN_FillTable only when every input the selected formula needs is non-empty. Linear
    ''' needs the loss and the increment, and equal percentage also needs the rangeability. Only
    ''' emptiness is checked here; numeric checks happen on Leave.
    ''' </summary>
    Private Sub TXT_FullOpenLoss_KeyUp(sender As Object, e As KeyEventArgs) Handles TXT_FullOpenLoss.KeyUp
        If OPT_Type_Linear.Checked Then
            If Not String.IsNullOrEmpty(TXT_FullOpenLoss.Text) And Not String.IsNullOrEmpty(TXT_User_Increment.Text) Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If
        ElseIf OPT_Type_EqualPercentage.Checked Then
            If Not String.IsNullOrEmpty(TXT_FullOpenLoss.Text) And Not String.IsNullOrEmpty(TXT_User_Increment.Text) And Not String.IsNullOrEmpty(TXT_ValveRangeability.Text) Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If
        End If

        ' Creating the Cv vs. Time table also needs a transient duration, a time increment and at
        ' least two points in the percent table to work from.
        If Not String.IsNullOrEmpty(TXT_FullOpenLoss.Text) And Not String.IsNullOrEmpty(TXT_TransientDuration.Text) And Not _
            String.IsNullOrEmpty(TXT_TimeIncrement.Text) And LocalPctOpen.NumDataPoints > 1 Then
            BTN_CreateCvVsTime.Enabled = True
        Else
            BTN_CreateCvVsTime.Enabled = False
        End If
        ' A predefined profile is scaled by the full open loss, so the list stays disabled until a
        ' loss is entered.
        If OPT_Type_PreDefined.Checked Then
            If Not String.IsNullOrEmpty(TXT_FullOpenLoss.Text) Then
                cmb_PreDefinedValues.Enabled = True
            Else
                cmb_PreDefinedValues.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs when focus leaves the box. A non-numeric or non-positive value is reported, erased, and
    ''' focus is returned to the box so that it can be corrected. An empty box is accepted.
    ''' </summary>
    Private Sub TXT_FullOpenLoss_Leave(sender As Object, e As EventArgs) Handles TXT_FullOpenLoss.Leave

        Dim Message As String

        If Not String.IsNullOrEmpty(TXT_FullOpenLoss.Text) Then
            If Not IsNumeric(TXT_FullOpenLoss.Text) Then
                Message = "Only real numbers are allowed."
                Message &= vbCrLf & "Please enter a numeric value."
                ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                TXT_FullOpenLoss.Text = ""
                TXT_FullOpenLoss.Focus()
            ElseIf CSingle(TXT_FullOpenLoss.Text, False, False) <= 0 Then
                Message = "Only positive numbers are allowed."
                Message &= vbCrLf & "Please enter a value greater than zero."
                ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                TXT_FullOpenLoss.Text = ""
                TXT_FullOpenLoss.Focus()
            End If
        End If
    End Sub

#End Region

#Region " Cv vs. Open Percent Grid Events "

    ''' <summary>
    ''' The checks are skipped while PercentDataImported is set, so imported file data is not
    ''' validated cell by cell. An empty edit is allowed, because it clears a cell.
    ''' </summary>
    Private Sub GRD_CvVsOpenPercent_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles GRD_CvVsOpenPercent.ValidateEdit
        Dim Message As String
        With GRD_CvVsOpenPercent
            If Not PercentDataImported Then             '   data from file
                If Not IsNumeric(.EditText) And Not .EditText = "" Then
                    Message = "Only real numbers are allowed."
                    Message &= vbCrLf & "Please enter a numeric value."
                    ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    .EditText = ""
                    e.Cancel = True
                    Exit Sub
                End If

                ' Column 1 holds open percent and must lie between 0 and 100 inclusive. Setting
                ' e.Cancel keeps the editor open on the rejected cell.
                If e.Col = 1 And (CSingle(.EditText, False, False) < 0 Or CSingle(.EditText, False, False) > 100) Then   '   validate the open percent input data
                    Message = "Only numbers between 0 and 100 are allowed."
                    Message &= vbCrLf & "Please enter a number between 0 and 100."
                    ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    .EditText = ""
                    e.Cancel = True
                    Exit Sub
                End If

                ' Column 2 holds the Cv or Kv value, and only negative values are rejected here.
                If e.Col = 2 And CSingle(.EditText, False, False) < 0 Then            '   validate the cv input data
                    Message = "Only positive numbers are allowed."
                    Message &= vbCrLf & "Please enter a value greater than zero."
                    ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    .EditText = ""
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End With
    End Sub

#End Region

#Region " Pop-up Command Menu Events "

    ''' <summary>
    ''' GridEditButton was set by whichever Edit button opened the menu, so it decides the grid that
    ''' each menu item acts on.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        '   the popup menu items have been clicked, set communication flags based on selection
        Dim grid As C1FlexGridClassic

        Cursor = Cursors.WaitCursor
        Select Case GridEditButton
            Case grideditEnum.grideditCvVsOpenPct
                grid = GRD_CvVsOpenPercent
            Case grideditEnum.grideditCvVsTime
                grid = GRD_CvVsTime
        End Select
        ' The menu is hidden before the action runs, so it does not stay over any dialog that the
        ' action opens.
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(grid)        '   allow paste from clipboard for multipliers
            ' Clearing uses the grid-specific routine, so clearing the percent grid also clears
            ' the time grid. Transfer is then disabled because no table is left to send back.
            Case mClear.Name
                Select Case GridEditButton
                    Case grideditEnum.grideditCvVsOpenPct
                        ClearCvVsOpenPctGrid()
                    Case grideditEnum.grideditCvVsTime
                        ClearCvVsTimeGrid()
                End Select
                BTN_Transfer.Enabled = False
            Case mImport.Name
                SpecWindowImportMultipliers(grid, 0)     '   bring in data from a file
            Case mCopy.Name
                SpecWindowCopyMultipliers(grid, False, False)        '   allow copy to clipboard for multipliers
            ' The new maximum is applied to the chosen grid first. The other grid is then resized
            ' to the updated preference so that both tables accept the same number of points. The
            ' extra row, beyond the data count, matches how FillTable treats row 0 as the header
            ' and compares the point count with Rows - 1.
            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(grid, Me)
                Select Case GridEditButton
                    Case grideditEnum.grideditCvVsOpenPct
                        grid = GRD_CvVsTime
                    Case grideditEnum.grideditCvVsTime
                        grid = GRD_CvVsOpenPercent
                End Select

                CommonControls.ResetMaxGridRowsOnDataLoad(grid, COMPDATA.GeneralPref.MaxDataPointsInTables + 1, 1, False)

        End Select
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Paste and Import are offered only for a user defined percent table, because the other modes
    ''' generate that table themselves. Add Time is never shown from this button.
    ''' </summary>
    Private Sub BTN_EditPctOpenGrid_Click(sender As Object, e As EventArgs) Handles BTN_EditPctOpenGrid.Click
        '          clear the prepared settings in the pop up command menu for open percent grid
        '          then set the flags and fill the pop up command menu

        GridEditButton = grideditEnum.grideditCvVsOpenPct
        If OPT_Type_UserDefined.Checked Then
            mPaste.Visible = True
            mImport.Visible = True
        Else
            mPaste.Visible = False
            mImport.Visible = False
        End If
        mAddTime.Visible = False
        ' Opens the menu directly under the clicked button by offsetting it by the button's
        ' height.
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    ''' <summary>
    ''' The time grid is produced from the percent table, so paste and import are hidden here in
    ''' every mode.
    ''' </summary>
    Private Sub BTN_EditCVTimeGrid_Click(sender As Object, e As EventArgs) Handles BTN_EditCVTimeGrid.Click
        '          clear the prepared settings in the pop up command menu for CvTime grid
        '          then set the flags and fill the pop up command menu

        GridEditButton = grideditEnum.grideditCvVsTime
        mPaste.Visible = False
        mImport.Visible = False
        mAddTime.Visible = False
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

#End Region

#Region " Transfer to main "

    ''' <summary>
    ''' Maps the selected option to the profile type returned to the caller. Transferred and User
    ''' Defined both map to the user defined profile. Predefined uses the profile enum stored in the
    ''' selected list item. If no option is checked, OpenPctProfile keeps its previous value.
    ''' </summary>
    Private Sub BTN_Transfer_Click(sender As Object, e As EventArgs) Handles BTN_Transfer.Click

        If OPT_Type_Linear.Checked Then
            OpenPctProfile = OpenPctProfileEnum.OpenPctProfileOptionLinear
        ElseIf OPT_Type_EqualPercentage.Checked Then
            OpenPctProfile = OpenPctProfileEnum.OpenPctProfileOptionEqualPercentage
        ElseIf OPT_Type_Transferred.Checked Then
            OpenPctProfile = OpenPctProfileEnum.OpenPctProfileOptionUserDefined
        ElseIf OPT_Type_UserDefined.Checked Then
            OpenPctProfile = OpenPctProfileEnum.OpenPctProfileOptionUserDefined
        ElseIf OPT_Type_PreDefined.Checked Then
            OpenPctProfile = CType(cmb_PreDefinedValues.AFTListSelectedValue(), OpenPctProfileEnum)
        End If

        ' Setting DialogResult to OK before Close lets the caller tell a transfer apart from a
        ' cancel.
        DialogResult = DialogResult.OK
        Close()
    End Sub

#End Region

#Region " OPT_Type Events "

    Private Sub OPT_Type_UserDefined_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Type_UserDefined.CheckedChanged
        '   display the need for cv inputs by the user
        With FRM_OpenPercentType
            ' CheckedChanged also fires on the option that is being unchecked, so only the newly
            ' checked option rearranges the form.
            If Not OPT_Type_UserDefined.Checked Then Exit Sub

            .SuspendLayout()
            LBL_User_Increment.Visible = False
            TXT_User_Increment.Visible = False
            ' When LocalOpenPctOnly is set, no full open loss is needed, so its label and box stay
            ' hidden.
            If LocalOpenPctOnly Then
                LBL_FullOpenLoss.Visible = False
                TXT_FullOpenLoss.Visible = False
            Else
                LBL_FullOpenLoss.Visible = True
                TXT_FullOpenLoss.Visible = True
            End If
            LBL_ValveRangeability.Visible = False
            TXT_ValveRangeability.Visible = False
            BTN_FillTable.Visible = False
            LBL_TransferredInfo.Visible = False
            BTN_RangeabilityInfo.Visible = False
            BTN_EqualPercentageInfo.Visible = False
            LBL_UserDefinedInfo.Visible = True


            ' Moves the loss label and box to fixed form coordinates for this layout. The linear
            ' and equal percentage layouts place them relative to the frame instead.
            LBL_FullOpenLoss.Left = 266
            LBL_FullOpenLoss.Top = 193
            TXT_FullOpenLoss.Left = 338
            TXT_FullOpenLoss.Top = 190
            TXT_FullOpenLoss.BackColor = SystemColors.Control
            ' disable the textbox

            TXT_FullOpenLoss.Text = ""
            TXT_User_Increment.Text = ""

            ' Starts the user with an empty percent grid, with the cursor on its first data cell
            ' ready for typing.
            ClearCvVsOpenPctGrid()
            cmb_PreDefinedValues.Visible = False

            GRD_CvVsOpenPercent.Focus()
            GRD_CvVsOpenPercent.Col = 1
            GRD_CvVsOpenPercent.Row = 1
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Shows the Transferred layout: the loss input at its fixed position with the information
    ''' label. The grids and text values are left as they are, which keeps the transferred data.
    ''' </summary>
    Private Sub OPT_Type_Transferred_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Type_Transferred.CheckedChanged
        '   display the need for cv inputs by the user
        With FRM_OpenPercentType
            If Not OPT_Type_Transferred.Checked Then Exit Sub

            .SuspendLayout()
            LBL_UserDefinedInfo.Visible = False
            LBL_User_Increment.Visible = False
            LBL_FullOpenLoss.Visible = True
            TXT_FullOpenLoss.Visible = True
            TXT_User_Increment.Visible = False
            LBL_ValveRangeability.Visible = False
            TXT_ValveRangeability.Visible = False
            BTN_RangeabilityInfo.Visible = False
            BTN_EqualPercentageInfo.Visible = False
            BTN_FillTable.Visible = False

            LBL_FullOpenLoss.Left = 266
            LBL_FullOpenLoss.Top = 193
            TXT_FullOpenLoss.Left = 338
            TXT_FullOpenLoss.Top = 190
            TXT_FullOpenLoss.BackColor = SystemColors.Control
            ' disable the textbox
            LBL_TransferredInfo.Visible = True

            cmb_PreDefinedValues.Visible = False

            .ResumeLayout()
            TXT_TransientDuration.Focus()
        End With
    End Sub

    ''' <summary>
    ''' Linear needs only the full open loss and an increment, so the rangeability input and the
    ''' information buttons are hidden. Fill Table stays disabled until both inputs are typed.
    ''' </summary>
    Private Sub OPT_Type_Linear_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Type_Linear.CheckedChanged
        '   display the need for cv inputs by the user
        With FRM_OpenPercentType
            If Not OPT_Type_Linear.Checked Then Exit Sub

            .SuspendLayout()
            LBL_FullOpenLoss.BringToFront()
            TXT_FullOpenLoss.BringToFront()
            LBL_FullOpenLoss.Visible = True
            TXT_FullOpenLoss.Visible = True
            LBL_UserDefinedInfo.Visible = False
            LBL_ValveRangeability.Visible = False
            TXT_ValveRangeability.Visible = False
            LBL_TransferredInfo.Visible = False
            BTN_FillTable.Enabled = False
            BTN_RangeabilityInfo.Visible = False
            BTN_EqualPercentageInfo.Visible = False


            ' The loss controls are positioned relative to the FRM_OpenPercentType frame.
            ' BringToFront keeps them above the overlapping controls of the other layouts.
            LBL_FullOpenLoss.Left = .Left + 168
            LBL_FullOpenLoss.Top = .Top + 45
            TXT_FullOpenLoss.Left = .Left + 240
            TXT_FullOpenLoss.Top = .Top + 42
            ' enable the textbox
            TXT_FullOpenLoss.BackColor = SystemColors.Window
            LBL_User_Increment.Visible = True
            TXT_User_Increment.Visible = True
            BTN_FillTable.Visible = True

            ' Clearing the loss text fires TXT_FullOpenLoss_TextChanged, which, with Linear
            ' checked, already resets both grids unless LoadFlag is set. The explicit clear below
            ' also covers the LoadFlag case.
            TXT_FullOpenLoss.Text = ""
            TXT_User_Increment.Text = ""

            ClearCvVsOpenPctGrid()

            cmb_PreDefinedValues.Visible = False
            TXT_FullOpenLoss.Focus()
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Equal percentage also needs the rangeability, so its input and the two information buttons
    ''' are shown. The loss controls sit higher in the frame than in the linear layout.
    ''' </summary>
    Private Sub OPT_Type_EqualPercentage_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Type_EqualPercentage.CheckedChanged
        '   display the need for cv inputs by the user
        With FRM_OpenPercentType
            If Not OPT_Type_EqualPercentage.Checked Then Exit Sub

            .SuspendLayout()
            LBL_FullOpenLoss.BringToFront()
            TXT_FullOpenLoss.BringToFront()
            LBL_FullOpenLoss.Visible = True
            TXT_FullOpenLoss.Visible = True
            LBL_UserDefinedInfo.Visible = False
            LBL_TransferredInfo.Visible = False

            LBL_FullOpenLoss.Left = .Left + 168
            LBL_FullOpenLoss.Top = .Top + 22
            TXT_FullOpenLoss.Left = .Left + 240
            TXT_FullOpenLoss.Top = .Top + 19
            ' enable the textbox
            TXT_FullOpenLoss.BackColor = SystemColors.Window
            LBL_User_Increment.Visible = True
            TXT_User_Increment.Visible = True
            LBL_ValveRangeability.Visible = True
            TXT_ValveRangeability.Visible = True
            BTN_FillTable.Visible = True
            BTN_RangeabilityInfo.Visible = True
            BTN_EqualPercentageInfo.Visible = True

            TXT_FullOpenLoss.Text = ""
            TXT_User_Increment.Text = ""
            ' Pre-fills a rangeability of 50, the typical globe valve value quoted by
            ' BTN_RangeabilityInfo.
            TXT_ValveRangeability.Text = "50"

            ClearCvVsOpenPctGrid()
            BTN_FillTable.Enabled = False
            cmb_PreDefinedValues.Visible = False
            TXT_FullOpenLoss.Focus()
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Applies the same enabling rules for Fill Table as the full open loss KeyUp handler, so
    ''' typing in either box updates the button.
    ''' </summary>
    Private Sub TXT_User_Increment_KeyUp(sender As Object, e As KeyEventArgs) Handles TXT_User_Increment.KeyUp
        If OPT_Type_Linear.Checked Then
            If Not String.IsNullOrEmpty(TXT_FullOpenLoss.Text) And Not String.IsNullOrEmpty(TXT_User_Increment.Text) Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If
        ElseIf OPT_Type_EqualPercentage.Checked Then
            If Not String.IsNullOrEmpty(TXT_FullOpenLoss.Text) And Not String.IsNullOrEmpty(TXT_User_Increment.Text) And Not String.IsNullOrEmpty(TXT_ValveRangeability.Text) Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' In the generated modes, any change to the loss makes the percent table stale, so it is
    ''' cleared unless LoadFlag is set while data is being loaded. In the user defined, transferred
    ''' and predefined modes the percent table is kept. The time table is cleared in every mode.
    ''' </summary>
    Private Sub TXT_FullOpenLoss_TextChanged(sender As Object, e As EventArgs) Handles TXT_FullOpenLoss.TextChanged
        '   text has changed in FullOpenLoss, user may type in a numeric value
        '   clean up both open% and CvVsTime grids

        If Not OPT_Type_UserDefined.Checked And Not OPT_Type_Transferred.Checked And Not OPT_Type_PreDefined.Checked Then
            If Not LoadFlag Then
                ClearCvVsOpenPctGrid()
            End If
        End If
        ClearCvVsTimeGrid()
    End Sub

    ''' <summary>
    ''' Follows the same rule as the full open loss box: the increment must be a positive number, or
    ''' it is erased and focus returns to the box.
    ''' </summary>
    Private Sub TXT_User_Increment_Leave(sender As Object, e As EventArgs) Handles TXT_User_Increment.Leave

        Dim Message As String

        If Not String.IsNullOrEmpty(TXT_User_Increment.Text) Then
            If Not IsNumeric(TXT_User_Increment.Text) Then
                Message = "Only real numbers are allowed."
                Message &= vbCrLf & "Please enter a numeric value."
                ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                TXT_User_Increment.Text = ""
                TXT_User_Increment.Focus()
            ElseIf CSingle(TXT_User_Increment.Text, False, False) <= 0 Then
                Message = "Only positive numbers are allowed."
                Message &= vbCrLf & "Please enter a value greater than zero."
                ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                TXT_User_Increment.Text = ""
                TXT_User_Increment.Focus()
            End If
        End If

    End Sub

#End Region

#Region " Button Events "

    ''' <summary>
    ''' Regenerates LocalPctOpen from scratch, then copies it into the grid. Both modes step from 0
    ''' by the increment while below 100, then always append an exact 100 point. The last step can
    ''' therefore be shorter than the others: for example, an increment of 30 gives 0, 30, 60, 90
    ''' and 100.
    ''' </summary>
    Private Sub BTN_FillTable_Click(sender As Object, e As EventArgs) Handles BTN_FillTable.Click

        Dim Cv As Single
        Dim VCV As Single
        Dim OpenPercent As Single
        Dim loss As Single
        Dim increment As Single
        Dim valveRangeability As Single
        Dim x As Single
        Dim exponent As Single
        Dim Index As Integer

        ' Clearing first keeps a previous fill from being appended to, and also clears the
        ' dependent time table.
        ClearCvVsOpenPctGrid()
        '   first, check to see if all valid data was entered by the user
        Cv = CSng(TXT_FullOpenLoss.Text)
        increment = CSng(TXT_User_Increment.Text)

        If OPT_Type_Linear.Checked Then

            ' VCV is the loss per one percent open. For example, Cv 200 with increment 25 gives
            ' VCV 2, and points (0,0), (25,50), (50,100), (75,150), followed by the final
            ' (100,200).
            VCV = CSng(Cv / 100)
            OpenPercent = 0
            While OpenPercent < 100

                loss = OpenPercent * VCV
                LocalPctOpen.AddXYData(OpenPercent, loss)
                OpenPercent = OpenPercent + increment

            End While
            OpenPercent = 100
            ' The final point reuses the typed full open loss directly, so the 100 percent value
            ' matches the input exactly.
            loss = CSng(TXT_FullOpenLoss.Text)
            LocalPctOpen.AddXYData(OpenPercent, loss)

        ElseIf OPT_Type_EqualPercentage.Checked Then


            valveRangeability = CSng(TXT_ValveRangeability.Text)
            OpenPercent = 0
            ' The closed point is written explicitly as a loss of 0. The formula would give Cv
            ' divided by the rangeability at zero lift.
            loss = 0
            LocalPctOpen.AddXYData(OpenPercent, loss)

            OpenPercent = OpenPercent + increment
            While OpenPercent < 100


                ' Implements Cv = e^(ln(tau)*H)/tau * Cvmax, with H as a fraction. For example,
                ' rangeability 50, Cv 100 and increment 50: at 50 percent, x = 0.5, e^(ln 50 *
                ' 0.5) is about 7.071, and dividing by 50 and multiplying by 100 gives about
                ' 14.14.
                x = CSng(OpenPercent / 100)
                exponent = CSng(Log(valveRangeability) * x)
                loss = CSng(Exp(exponent) / valveRangeability * Cv)


                LocalPctOpen.AddXYData(OpenPercent, loss)
                OpenPercent = OpenPercent + increment

            End While

            ' At x = 1, e^ln(tau)/tau is 1, so the fully open point equals the full open loss, for
            ' example 100 for Cv 100.
            OpenPercent = 100
            x = 1
            exponent = CSng(Log(valveRangeability) * x)
            loss = CSng(Exp(exponent) / valveRangeability * Cv)

            LocalPctOpen.AddXYData(OpenPercent, loss)

        End If

        '   Resize the Grid if necessary

        If LocalPctOpen.NumDataPoints > (GRD_CvVsOpenPercent.Rows - 1) Then
            ResetMaxGridRowsOnDataLoad(GRD_CvVsOpenPercent, LocalPctOpen.NumDataPoints, 1, False)
        End If
        With LocalPctOpen
            ' Data set indices start at 1, matching the first data row of the grid.
            For Index = 1 To .NumDataPoints
                GRD_CvVsOpenPercent.TextMatrix(Index, 1) = ToSTR(.XValue(Index))
                ' Y values not above the flag value from COMMON.GetSpecialOutputFlags are shown as
                ' blank cells rather than as numbers.
                If .YValue(Index, 1) > COMMON.GetSpecialOutputFlags() Then
                    GRD_CvVsOpenPercent.TextMatrix(Index, 2) = ToSTR(.YValue(Index, 1))
                Else
                    GRD_CvVsOpenPercent.TextMatrix(Index, 2) = ""
                End If
            Next
        End With

        ' Unlike the KeyUp handlers, the point count is not checked here, because the fill just
        ' produced at least the 0 and 100 points.
        If Not String.IsNullOrEmpty(TXT_FullOpenLoss.Text) And Not String.IsNullOrEmpty(TXT_TransientDuration.Text) And Not _
        String.IsNullOrEmpty(TXT_TimeIncrement.Text) Then
            BTN_CreateCvVsTime.Enabled = True
        Else
            BTN_CreateCvVsTime.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Shows a fixed explanation of rangeability, which matches the default of 50 that the equal
    ''' percentage layout pre-fills.
    ''' </summary>
    Private Sub BTN_RangeabilityInfo_Click(sender As Object, e As EventArgs) Handles BTN_RangeabilityInfo.Click

        Dim Message As String
        Message = "Valve Rangeability is the ratio of the maximum to minimum cotrollable flowrate."
        Message &= " It is typically 50 for a globe type control valve."

        ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' The formula in this message is the one that BTN_FillTable_Click evaluates for the equal
    ''' percentage profile.
    ''' </summary>
    Private Sub BTN_EqualPercentageInfo_Click(sender As Object, e As EventArgs) Handles BTN_EqualPercentageInfo.Click

        Dim Message As String
        Message = "Equal Percentage valves have a valve plug shaped so that each increment in valve "
        Message &= "percent open (lift) increases the flowrate by a certain percentage of the previous flow."
        Message &= vbCrLf & vbCrLf
        Message &= "The relationship between valve lift and orifice size is not linear but logarithmic."
        Message &= vbCrLf & "It is expressed mathematically as follows:"
        Message &= vbCrLf
        Message &= vbCrLf & "Cv = e^x/tau * Cv,max"
        Message &= vbCrLf
        Message &= vbCrLf & "Where:"
        Message &= vbCrLf & "x = ln(tau)*H"
        Message &= vbCrLf & "tau = valve rangeability"
        Message &= vbCrLf & "      (ratio of the maximum to minimum controllable flowrate)"
        Message &= vbCrLf & "H = valve percent open, or lift (0 = closed, 1 = fully open)"
        Message &= vbCrLf & "Cv,max = full open valve loss value"

        ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Uses the same enabling rules as the other KeyUp handlers, so editing the rangeability
    ''' re-evaluates Fill Table too.
    ''' </summary>
    Private Sub TXT_ValveRangeability_KeyUp(sender As Object, e As KeyEventArgs) Handles TXT_ValveRangeability.KeyUp
        If OPT_Type_Linear.Checked Then
            If Not String.IsNullOrEmpty(TXT_FullOpenLoss.Text) And Not String.IsNullOrEmpty(TXT_User_Increment.Text) Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If
        ElseIf OPT_Type_EqualPercentage.Checked Then
            If Not String.IsNullOrEmpty(TXT_FullOpenLoss.Text) And Not String.IsNullOrEmpty(TXT_User_Increment.Text) And Not String.IsNullOrEmpty(TXT_ValveRangeability.Text) Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If
        End If
    End Sub

#End Region

End Class
