' Handles keyboard shortcuts and the pipe loss-factor grid for the tank properties form. F2
' toggles the highlight colour on the input fields. F5 with modifiers picks a target junction and
' runs the jump button's handler, and F1 runs the help handler. SetupFormBeforeLoad resets the
' jump targets, sets isShown (which the key handler waits for) and configures the pipe and tank
' volume grids. In the pipe grid only columns 2 and 3 can be edited, and their values must be
' non-negative numbers. Double-clicking a tagged row jumps to that pipe, and right-clicking the
' first column shows a pipe tooltip that MouseUp hides again.
Partial Friend Class TankForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents LBL_NeededPipes As System.Windows.Forms.Label

    Private Sub TankForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Keys keeps its modifier flags in the high 16 bits, so integer division by &H10000 leaves
        ' them as a small number, e.g. Shift (&H10000) gives 1 and Control (&H20000) gives 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim NewColor As System.Drawing.Color

        ' Keys are ignored until SetupFormBeforeLoad has set isShown.
        If Not isShown Then Exit Sub

        ' Runtime errors in this handler continue at the next statement only when EXE_Mode is set.
        If EXE_Mode Then On Error Resume Next

        If KeyCode = System.Windows.Forms.Keys.F2 Then
            HighlightOn = Not (HighlightOn)
            ' The menu call happens only when the toggled state no longer matches
            ' ParameterData.Highlight.
            If HighlightOn <> ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)
            If HighlightOn = True Then
                'format highlight fields
                NewColor = GetHighlightColor()

                With Me
                    ' The first event value is coloured for any of the three start-transient
                    ' options, the second only for the two dual ones.
                    If (Me.OPT_StartTransient_Single.Checked Or Me.OPT_StartTransient_DualCyclic.Checked Or Me.OPT_StartTransient_DualSequential.Checked) Then
                        .TXT_EventValue_FirstEvent.BackColor = NewColor
                    End If
                    If (Me.OPT_StartTransient_DualCyclic.Checked Or Me.OPT_StartTransient_DualSequential.Checked) Then
                        .TXT_EventValue_SecondEvent.BackColor = NewColor
                    End If
                    ' The needed-pipes label appears only when the junction has no pipes attached.
                    If FormJctObj.NumberOfPipes = 0 Then
                        LBL_NeededPipes.Visible = True
                    End If
                End With
            Else
                'unformat highlight fields
                NewColor = System.Drawing.SystemColors.Window
                ' Turning highlight off resets both event fields and hides the label whatever
                ' options are checked.
                With Me
                    .TXT_EventValue_FirstEvent.BackColor = NewColor
                    .TXT_EventValue_SecondEvent.BackColor = NewColor
                    LBL_NeededPipes.Visible = False
                End With
            End If
            ' Both branches colour these five controls, and Exit Sub keeps F2 from reaching the
            ' jump and help keys.
            Me.TXT_Elevation.BackColor = NewColor
            Me.TXT_TankPressure.BackColor = NewColor
            Me.TXT_TankTemperature.BackColor = NewColor
            Me.LBL_NeededPipes.BackColor = NewColor
            Me.CMB_TankFluid.BackColor = NewColor
            Exit Sub
        End If

        ' Ctrl+K returns here, before the F5 and F1 checks.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then Exit Sub 'Dont Jump if K button = unit switch key

        'end of highlite for attachment forms

        If KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
            'Here we define how key is translated to a jump
            Select Case eventArgs.Modifiers
                ' Modifier mapping: plain F5 calls FindNextJct(current, False), Shift (current,
                ' True), Ctrl (-current, False), Ctrl+Shift (-current, True); with current
                ' junction 4, Ctrl+Shift passes -4 and True.
                Case System.Windows.Forms.Keys.Control
                    Me.JumpToJctIndex = FindNextJct(0 - Me.CurrentJctIndex, False)
                Case System.Windows.Forms.Keys.Shift
                    Me.JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                Case System.Windows.Forms.Keys.Control + System.Windows.Forms.Keys.Shift
                    Me.JumpToJctIndex = FindNextJct(0 - Me.CurrentJctIndex, True)
                Case Else
                    Me.JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
            End Select
            ' The jump handler is called directly, as if the button had been clicked.
            BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            KeyCode = 0
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub

    Private Sub SetupFormBeforeLoad()
        ' Clears the cancel flag and both jump targets so an earlier jump does not carry into this
        ' load.
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        If AFTListBoxesInitialized = False Then
            Me.ForeColor = System.Drawing.SystemColors.WindowText
        End If

        '    Process Files (all MDI children must call this, not just Input File)
        SetFormObj()
        Me.Text = "Tank Properties"

        Call SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        ' Set before ArrangeForm and New_JctLoad, so key handling is active from here on.
        isShown = True

        Call ArrangeForm()
        Call New_JctLoad()

        ' Editing is switched on for the whole grid, and BeforeEdit then limits it to columns 2
        ' and 3.
        With GRD_PipeData
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .AllowEditing = True
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None
            .AllowDragging = True
        End With

        ' Fixed column widths; the taller header row lets the column captions wrap onto two lines.
        GRD_TankVolume.ColWidth(0) = 45
        GRD_TankVolume.ColWidth(1) = 65
        GRD_TankVolume.ColWidth(2) = 80
        GRD_TankVolume.RowHeight(0) = 30 'to expand colum header to two lines
        UpdateReservoirFormLayout()
    End Sub

    Private Sub GRD_PipeData_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.DoubleClick
        Dim PipeTagNumber As Integer

        ' With no junction loaded there is no pipe to jump to.
        If CurrentJctIndex = 0 Then
            Exit Sub
        End If
        ' Acts only when GridLeftShow is within the first column's width.
        If GridLeftShow <= GRD_PipeData.ColWidth(0) Then
            PipeTagNumber = GRD_PipeData.RowData(GRD_PipeData.Row)
            ' A row with RowData 0 carries no pipe tag and is skipped; any other tag is turned
            ' into a pipe index and jumped to.
            If PipeTagNumber Then
                JumpToPipeIndex = PipeIndexFromTag(PipeTagNumber)
                Call BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub GRD_PipeData_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.AfterEdit
        ' Focus markers are cleared after every completed edit.
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    Private Sub GRD_PipeData_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.BeforeEdit
        Dim TagSymbol As String

        TagSymbol = "|"

        With GRD_PipeData
            ' The empty Then branch lets columns 2 and 3 edit, and any other column is cancelled
            ' with its focus cleared.
            If eventArgs.Col = 2 Or eventArgs.Col = 3 Then
            Else
                ColOnFocus = 0
                RowOnFocus = 0
                eventArgs.Cancel = True
                Exit Sub
            End If

        End With
    End Sub

    Private Sub GRD_PipeData_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseDown
        Dim PipeNumber As Integer

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' Only a right-click in the first column below the header row, with a junction
                ' loaded, shows the tooltip; any exception is swallowed.
                If eventArgs.X < GRD_PipeData.ColWidth(0) And eventArgs.Y > GRD_PipeData.RowHeight(0) And CurrentJctIndex > 0 Then
                    PipeNumber = JUNCTION.GridPipeNumber(GRD_PipeData, eventArgs.Y) 'returns GridPipeIndex
                    globalToolTipShow(objtypesEnum.objtypePipe, PipeNumber, GRD_PipeData, PopUpConstants.popupSelectData, False) 'see PopUpConstants for options
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub GRD_PipeData_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseUp
        If EXE_Mode Then On Error Resume Next

        ' Releasing the right button hides the tooltip opened in MouseDown.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub


    Private Sub GRD_PipeData_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PipeData.ValidateEdit
        Dim Response As String
        With GRD_PipeData
            ' An empty cell is accepted as 0.
            If String.IsNullOrEmpty(.EditText) Then
                .EditText = "0"
            Else
                Dim Result As Double = 0
                ' BeforeEdit only lets columns 2 and 3 open, so Response is set whenever this
                ' message is shown.
                If Not (Double.TryParse(.EditText, Result)) Then
                    If eventArgs.Col = 2 Or eventArgs.Col = 3 Then
                        Response = "Only real numbers are allowed for loss factors. Please enter a new loss factor."
                    End If
                    ShowMessage(Response,
                             MessageBoxButtons.OK,
                             MessageBoxIcon.Exclamation,
                             Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                Else
                    ' A parsable value is converted through CommonNumbers.CSingle, so "-0.5" is
                    ' rejected while "0.5" or "0" passes.
                    If CommonNumbers.CSingle(.EditText, False, False) < 0 Then
                        Response = "Loss factors cannot be negative. Please enter a new loss factor."
                        ShowMessage(Response,
                         MessageBoxButtons.OK,
                         MessageBoxIcon.Exclamation,
                         Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                End If
            End If

            eventArgs.Cancel = False
        End With

    End Sub

    Private Sub GRD_PipeData_SelChange(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.SelChange

        ' Selection changes made during loading or while a popup is active are ignored.
        If LoadFlag Then Exit Sub
        If Popup = True Then Exit Sub 'spreadsheet formats

        ' GridCellChange is True only while this handler runs.
        GridCellChange = True

        With GRD_PipeData
            If .Visible And .Enabled Then
                .Focus()
            End If
            ' Only the loss-factor columns enable the make-same button, and its caption puts a K
            ' mnemonic on the button.
            Select Case .Col
                Case 2, 3
                    BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
                    BTN_MakePipesSame.Enabled = True
                Case Else
                    BTN_MakePipesSame.Enabled = False
            End Select
        End With

        GridCellChange = False
    End Sub

End Class
