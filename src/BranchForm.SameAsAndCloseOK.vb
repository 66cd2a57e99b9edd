' Option Compare Text makes every string "=" test in the file case-insensitive, including the
' "(None)" and "Parent Junction Data" checks. The form edits a branch junction through FormJctObj,
' a temporary junction object that the controls are copied into and reloaded from. "Same as"
' copying stages a copy in the scratch slot JctObj(0), shows PipeSameAsForm, and on acceptance
' copies the result back and reloads the controls. LoadFlag is raised around reloads so that
' selection handlers fired by refilling controls return early. The F2 highlight toggle, the F5
' jump, and the close-time validation all read the same form controls.
Option Compare Text

Partial Friend Class BranchForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

    Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
    Public WithEvents TAB_Specs As RENVEVIATabControl
    Public WithEvents LBL_NeededPipes As System.Windows.Forms.Label


    Private Sub BTN_MakePipesSame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MakePipesSame.Click
        ' Only columns 2 and up are copied; columns 0 and 1 are left alone. Row 0 is the header,
        ' so the loop starts at 1. For example, with the cursor at row 3, column 2 holding "0.5",
        ' every data row of column 2 becomes "0.5".
        With GRD_PipeData
            If .Col < 2 Then
                'No action
            Else
                Dim NewText As String = .TextMatrix(.Row, .Col)
                For I As Integer = 1 To .Rows - 1
                    .TextMatrix(I, .Col) = NewText
                Next
            End If
        End With
    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        ' In EXE_Mode runtime errors are skipped line by line; otherwise they propagate to the
        ' caller.
        If EXE_Mode Then On Error Resume Next
        ' If UnloadJctData returns False, the form stays open with no DialogResult set.
        If Not UnloadJctData() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        ' Returns on the "(None)" placeholder or when nothing is selected.
        If (CMB_CustomList.Text = "(None)") Or (CMB_CustomList.SelectedIndex < 0) Then Exit Sub
        ' LoadFlag blocks re-entry while controls are being reloaded. It is cleared below only on
        ' the failed-lookup path.
        If LoadFlag Then Exit Sub
        LoadFlag = True
        Dim index As Integer = CUSTOM.GetCustomCompIndex(CMB_CustomList.Text)
        ' A returned index of zero or less is treated as not found.
        If index <= 0 Then
            COMMON.ShowMessage("Could not find specified custom junction type in user database.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            LoadFlag = False
            Exit Sub
        End If
        LoadDataFromCustomObj(index)
    End Sub
    Private Sub CMB_SameAs_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Every keystroke is discarded, so an entry can only be chosen from the list, never typed.
        e.Handled = True
    End Sub
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        If LoadFlag Then Exit Sub

        Dim TextComponent As String = CMB_SameAs.Text
        If String.IsNullOrEmpty(TextComponent) Then Exit Sub

        Dim OtherJctIndex, OtherJctTag As Integer
        ' The parent entry counts only when it is also item 0. Any other item with that text takes
        ' the junction branch.
        If TextComponent = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(OtherJctIndex, 0, True)
        Else
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            OtherJctTag = JctObj(OtherJctIndex).Number
            'ensure no weirdness
            If OtherJctIndex = CurrentJctIndex Then Exit Sub
            CopyOtherJct(OtherJctIndex, OtherJctTag, False)
        End If
        With CMB_SameAs
            ' Clearing the selection lets the same entry be picked again. The SelectedIndexChanged
            ' event this raises returns early at the empty-text check.
            .SelectedIndex = -1
        End With
        ' HighlightOn holds -1 for on and 0 for off, because it is flipped with Not.
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' The arguments are ByRef but are not modified here. The form's current state is staged in
    ''' JctObj(0), the dialog runs, and only on acceptance is FormJctObj overwritten and the
    ''' controls reloaded.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        If EXE_Mode Then On Error Resume Next

        If OtherJctIndex = 0 Then Exit Sub
        ' Copying parent data requires an existing junction (CurrentJctIndex > 0).
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

        ' The scratch slot is rebuilt for an existing junction or when it is empty. For a new
        ' junction (index 0), an existing JctObj(0) is reused rather than replaced.
        If CurrentJctIndex > 0 Or (JctObj(0) Is Nothing) Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon : JctObj(0).InitializeJctType(1)
        End If
        ' Pushes the current control values into FormJctObj so unsaved edits are included in the
        ' staged copy.
        Transfer_Branch_Data(False)
        JctObj(0).CopyMeFrom(FormJctObj, 1)

        Dim PipeSame As New PipeSameAsForm
        With PipeSame
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' On cancel, FormJctObj is untouched. The scratch slot is released only when editing
            ' an existing junction, matching the rebuild rule above.
            If .Cancelled Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                PipeSame = Nothing
                Exit Sub
            End If
        End With
        PipeSame = Nothing

        FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' LoadFlag is held during Load_BranchData so control events raised by the refill return
        ' early.
        LoadFlag = True
        Load_BranchData()
        LoadFlag = False

        'release the additional memory
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Returns -1 when all checks pass and 0 on any error. ErrFlag accumulates across checks, so
    ''' every check runs even after one fails.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        If EXE_Mode Then On Error Resume Next

        DataOnCloseOK = -1

        ' Set before validating; a check that clears CloseFormFlag is turned into an error at the
        ' end.
        CloseFormFlag = True

        Dim ErrFlag As Boolean = False

        If CurrentJctIndex > 0 Then
            ' For an existing junction, an empty number box is refilled from the stored junction
            ' number instead of being validated.
            If String.IsNullOrEmpty(TXT_JctNumber.Text) Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                Call ChkJctNum(Me, ErrFlag)
            End If
        End If

        Call CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", ErrFlag, OPT_InitialPressure_Pressure.Checked)
        Call CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, ErrFlag)
        ' When the temperature option is not chosen, the box is checked as enthalpy: a lower limit
        ' of 0 marked exclusive and an unbounded upper limit.
        If OPT_Temperature_Temperature.Checked Then
            Call CheckSpecWinTemperature(TXT_BoundaryTemperature, CMB_BoundaryTemperatureUnits, ErrFlag)
        Else
            Call CheckParameterMagnitude(TXT_BoundaryTemperature, "Boundary Enthalpy", 0.0!, magnitudeValueTypeEnum.magnitudeValueTypeExclusive, 0.0!, magnitudeValueTypeEnum.magnitudeValueTypeUnbounded, ErrFlag, False)
        End If
        Call CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0!, magnitudeValueTypeEnum.magnitudeValueTypeExclusive, 0.0!, magnitudeValueTypeEnum.magnitudeValueTypeUnbounded, ErrFlag, False)

        If Not CloseFormFlag Then ErrFlag = True
        If ErrFlag Then DataOnCloseOK = 0
    End Function
    Private Sub BranchForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double-click on the form acts like pressing F2.
        BranchForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

    Private Sub SetFormObj()
        ' A fresh temporary object is created each time. It is flagged temporary before
        ' InitializeJctType(1) runs.
        FormJctObj = Nothing : FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(1)
    End Sub
    Private Sub FrmClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Exceptions during control disposal are ignored so the close continues.
            DisposeControls(Me)
        Catch ex As System.Exception
        End Try
    End Sub
    Private Sub BranchForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Integer division by &H10000 moves the modifier bits of KeyData down; for example, Shift
        ' (&H10000) gives 1 and Ctrl (&H20000) gives 2.
        Dim ShiftCtrlAltMask As Integer = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.F2 Then
            ' Flips HighlightOn between -1 and 0. If the result differs from the global
            ' ParameterData.Highlight setting, the menu option is updated.
            HighlightOn = Not HighlightOn
            If Not (HighlightOn = ParameterData.Highlight) Then FORMMDI.MNU_OptionsHighlight(True)
            Dim HighlightColor, BackColor2 As System.Drawing.Color
            If HighlightOn = -1 Then
                HighlightColor = GetHighlightColor()
                BackColor2 = HighlightColor

                ' Shows the pipes label for an existing junction when the grid has fewer than 3
                ' rows, that is, the header plus at most one pipe.
                If GRD_PipeData.Rows < 3 And CurrentJctIndex > 0 Then LBL_NeededPipes.Visible = True

                ' The first event value is highlighted when the start is not time-based, or when
                ' either cost option is selected.
                If (OPT_StartTransient_Time.Checked = False) Then
                    TXT_EventValue_FirstEvent.BackColor = HighlightColor
                Else
                    If (OPT_IncludeCost_CostReportOnly.Checked) Or (OPT_IncludeCost_All.Checked) Then
                        TXT_EventValue_FirstEvent.BackColor = HighlightColor
                    End If
                End If
                If (OPT_StartTransient_DualCyclic.Checked = True) Or (OPT_StartTransient_DualSequential.Checked = True) Then
                    TXT_EventValue_SecondEvent.BackColor = HighlightColor
                End If

                ' With heat transfer modeled, boundary temperature is highlighted only when flow
                ' is positive. With imposed flow checked it shows as a normal entry box; otherwise
                ' it is greyed.
                If IsHeatTransferModeled() Then
                    'Allow customers to enter either value
                    If CSingle(TXT_Flow.Text, False, False) > 0.0! Then
                        TXT_BoundaryTemperature.BackColor = HighlightColor
                    ElseIf (CHK_ImposedFlow.CheckState = System.Windows.Forms.CheckState.Checked) Then
                        TXT_BoundaryTemperature.BackColor = System.Drawing.SystemColors.Window
                    Else
                        TXT_BoundaryTemperature.BackColor = System.Drawing.SystemColors.Control
                    End If
                Else
                    TXT_BoundaryTemperature.BackColor = System.Drawing.SystemColors.Control
                End If
            Else
                ' With highlighting off, entry boxes revert to the window color and the label to
                ' the control color.
                HighlightColor = System.Drawing.SystemColors.Window
                BackColor2 = System.Drawing.SystemColors.Control
                LBL_NeededPipes.Visible = False
                If IsHeatTransferModeled() Then
                    'Allow customers to enter either value
                    If CSingle(TXT_Flow.Text, False, False) > 0.0! Then
                        TXT_BoundaryTemperature.BackColor = HighlightColor
                    ElseIf CHK_ImposedFlow.Checked = True Then
                        TXT_BoundaryTemperature.BackColor = HighlightColor
                    Else
                        TXT_BoundaryTemperature.BackColor = System.Drawing.SystemColors.Control
                    End If
                Else
                    TXT_BoundaryTemperature.BackColor = System.Drawing.SystemColors.Control
                End If
                TXT_EventValue_FirstEvent.BackColor = HighlightColor
                TXT_EventValue_SecondEvent.BackColor = HighlightColor
            End If

            TXT_Elevation.BackColor = HighlightColor
            LBL_NeededPipes.BackColor = BackColor2

        ElseIf (eventArgs.Modifiers = System.Windows.Forms.Keys.Shift) And (KeyCode = System.Windows.Forms.Keys.K) Then

        ElseIf (KeyCode = System.Windows.Forms.Keys.F5) And MaxJctIndex > 1 And Not FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            ' F5 jumps only when more than one junction exists and the usage allows jumping. Ctrl
            ' negates the index, and Shift passes True. For example, Ctrl+F5 at junction 4 calls
            ' FindNextJct(-4, False).
            Select Case eventArgs.Modifiers
                Case System.Windows.Forms.Keys.Control 'CTRL was pressed also
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                Case System.Windows.Forms.Keys.Shift 'SHIFT was pressed also
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                Case System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control 'SHIFT-CTRL was pressed also
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                Case Else
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
            End Select
            BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            KeyCode = 0
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub
    Private Sub BranchForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub
    Private Sub SetupFormBeforeLoad()
        ' Resets cancel and jump state, then creates FormJctObj before New_JctLoad fills it.
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        SetFormObj()
        SetTabIconImages()
        ' Assigned after SetTabIconImages so the tab control gets the prepared icon list.
        TAB_Specs.ImageList = TabIcons
        ArrangeForm()
        New_JctLoad()
        SuppressClearOutput = True
        ' Both build strings are captured after New_JctLoad, so they reflect the loaded data. The
        ' second call passes True as its second argument.
        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)

    End Sub
    Private Sub UpdateTransGraph(ByRef Index As Integer)
        ' Index 0 uses the first transient grid and 1 the second; any other value does nothing.
        Select Case Index
            Case 0
                With GRD_TransientData_FirstTransient
                    ' Existing points for this index are cleared before the grid rows are
                    ' re-added.
                    FormJctObj.JBranch.ClearAllTransientData(Index, False)
                    For I As Integer = 1 To .Rows - 1
                        ' Only rows with numeric values in both columns 1 and 2 become points. For
                        ' example, a row of "5" and "" is skipped.
                        If IsNumeric(.TextMatrix(I, 1)) Then
                            If IsNumeric(.TextMatrix(I, 2)) Then
                                FormJctObj.JBranch.AddTransientData(Index, CSingle(.TextMatrix(I, 1), False, False), CSingle(.TextMatrix(I, 2), False, False))
                            End If
                        End If
                    Next
                End With
                With FormJctObj.JBranch(Index)
                    ' Units come from header row 0, and the graph is shown only when at least one
                    ' point was added.
                    If .NumDataPoints > 0 Then
                        .XUnits = GRD_TransientData_FirstTransient.TextMatrix(0, 1)
                        .YUnits(1) = GRD_TransientData_FirstTransient.TextMatrix(0, 2)
                        DisplayQuickGraphData(Me, FormJctObj.JBranch(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1.0!, -1.0!, 100000.0!, -1.0!, -1.0!)
                    End If
                End With

            Case 1
                With GRD_TransientData_SecondTransient
                    FormJctObj.JBranch.ClearAllTransientData(Index, False)
                    For I As Integer = 1 To .Rows - 1
                        If IsNumeric(.TextMatrix(I, 1)) Then
                            If IsNumeric(.TextMatrix(I, 2)) Then
                                FormJctObj.JBranch.AddTransientData(Index, CSingle(.TextMatrix(I, 1), False, False), CSingle(.TextMatrix(I, 2), False, False))
                            End If
                        End If
                    Next
                End With
                With FormJctObj.JBranch(Index)
                    ' As for index 0: units from the second grid's header row, and the graph is
                    ' shown only when it has points.
                    If .NumDataPoints > 0 Then
                        .XUnits = GRD_TransientData_SecondTransient.TextMatrix(0, 1)
                        .YUnits(1) = GRD_TransientData_SecondTransient.TextMatrix(0, 2)
                        DisplayQuickGraphData(Me, FormJctObj.JBranch(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1.0!, -1.0!, 100000.0!, -1.0!, -1.0!)
                    End If
                End With

        End Select
    End Sub

End Class
