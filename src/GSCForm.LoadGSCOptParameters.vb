' Moves the goal-seek optimizer settings between the shared GSCData store and the controls of this
' form, and handles clicks, keys and right-clicks on its grids. LoadGSCOptParameters rebuilds the
' option lists and copies numbered DOTCtrlData slots into controls, tagging each control with its
' enum so UpdateDescription can show the matching parameter description on a click.
' TransferGSCOptParameters writes the same slots back in the opposite direction, so the two must
' stay in step slot by slot and in how each value is encoded. BTN_Defaults_Click shows defaults by
' loading them into GSCData, filling the controls, and then restoring the saved data.
Option Strict Off
Option Explicit On

Partial Friend Class GSCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the spec window for the object in the double-clicked row. Column 2 holds the object
    ''' type and column 4 the object number, matching the layout built in SetupGridVariable.
    ''' </summary>
    Private Sub GRD_Variables_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_Variables.DoubleClick
        Dim RowNumber As Integer
        Dim JctIndex As Integer
        Dim PipeIndex As Integer
        RowNumber = GRD_Variables.Row
        ' Row 0 is the fixed header row, so double-clicking it does nothing.
        If RowNumber = 0 Then Exit Sub

        JctIndex = 0
        PipeIndex = 0
        ' Exactly one of the two indexes ends up nonzero: a pipe index when column 2 equals
        ' PipeConstant, otherwise a junction index; a lookup that fails (zero or less) stops the
        ' handler before the workspace changes.
        Select Case GRD_Variables.get_TextMatrix(RowNumber, 2)
            Case PipeConstant
                PipeIndex = GetPipeIndexForRow(GRD_Variables, RowNumber, 4)
                If PipeIndex <= 0 Then Exit Sub

            Case Else
                JctIndex = GetJctIndexForRow(GRD_Variables, RowNumber, 4)
                If JctIndex <= 0 Then Exit Sub
        End Select

        ' The workspace is given the selected object before OpenSpecWindow runs; the unused index
        ' is left at zero.
        With FORMWorkspace
            .WorkspaceJctIndex = JctIndex
            .WorkspacePipeIndex = PipeIndex
        End With
        OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormalNoJump)
    End Sub
    ''' <summary>
    ''' Sets the up/down move buttons from the grid's current row and, on a right-click in column 0,
    ''' shows the pop-up for the junction or pipe in that row.
    ''' </summary>
    Private Sub GRD_Variables_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_Variables.MouseDown
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        ' Errors are ignored only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim colNum As Integer = GridColForX(GRD_Variables, X)
        Dim rowNum As Integer = GridRowForY(GRD_Variables, Y)

        ' The first data row cannot move up and the last row (Rows - 1) cannot move down; every
        ' other row enables both buttons.
        If Me.GRD_Variables.Row = 1 Then
            Me.BTN_MoveVariable_Up.Enabled = False
        Else
            Me.BTN_MoveVariable_Up.Enabled = True
        End If

        If Me.GRD_Variables.Row = Me.GRD_Variables.Rows - 1 Then
            Me.BTN_MoveVariable_Down.Enabled = False
        Else
            Me.BTN_MoveVariable_Down.Enabled = True
        End If

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim JctIndex As Integer
            Dim PipeIndex As Integer
            ' The pop-up is offered only from column 0; clicks in a data column (colNum > 0) or on
            ' the header row fall through with nothing shown.
            If colNum > 0 Then Exit Sub

            If rowNum = 0 Then Exit Sub

            JctIndex = 0
            PipeIndex = 0
            ' The object is resolved from columns 2 and 4 the same way as in the double-click
            ' handler.
            Select Case GRD_Variables.get_TextMatrix(rowNum, 2)
                Case PipeConstant
                    PipeIndex = GetPipeIndexForRow(GRD_Variables, rowNum, 4)
                    If PipeIndex <= 0 Then Exit Sub

                Case Else
                    JctIndex = GetJctIndexForRow(GRD_Variables, rowNum, 4)
                    If JctIndex <= 0 Then Exit Sub
            End Select


            If JctIndex > 0 Then
                ' The pop-up receives the object's Number property, not the array index used to
                ' look it up.
                globalToolTipShow(objtypesEnum.objtypeJct, JctObj(JctIndex).Number, GRD_Variables, PopUpConstants.popupSelectData, False)
            ElseIf PipeIndex > 0 Then
                globalToolTipShow(objtypesEnum.objtypePipe, PipeObj(PipeIndex).Number, GRD_Variables, PopUpConstants.popupSelectData, False)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Handles form-level keys: Ctrl+K is swallowed and F1 runs the help button's click handler.
    ''' </summary>
    Private Sub GSCForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' The comparison operators bind before And, so this requires both Control as the only
        ' modifier and the K key.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
            'Do nothing.  For Matlab users, instead of messing with the on-line help, simply load
            'the arrow users guide (arrow8V.pdf) in Acrobat and search for the relevant keywords.
            Exit Sub
        End If

        Select Case KeyCode
            Case System.Windows.Forms.Keys.F1
                BTN_Help_Click(BTN_Help, New System.EventArgs())
        End Select
    End Sub
    ''' <summary>
    ''' Shows the default settings without committing them. The current GSCData is copied out,
    ''' defaults are loaded into GSCData because LoadGSCOptParameters reads only from there, and the
    ''' copy is put back afterwards, so GSCData changes only when the controls are later
    ''' transferred.
    ''' </summary>
    Private Sub BTN_Defaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Defaults.Click
        Dim CurrentInfo As New OptimizationInfo

        ' The new holder is initialized before CopyMeFrom fills it.
        CurrentInfo.Initialize()
        'Copy all the data from GSC over to a place where we can store it
        CurrentInfo.CopyMeFrom(GSCData)
        'Load defaults to GSCData, so we can use it to populate the UI
        Call LoadOptControlDefaults(GSCData, True, False, True, True)
        Call LoadGSCOptParameters()
        LBL_Description.Text = ""
        'Put the data back so we aren't changing data without a commit
        GSCData.CopyMeFrom(CurrentInfo)
    End Sub
    ''' <summary>
    ''' Prepares the form: fonts, grid sizing, whether the Same As Parent button can be used, and
    ''' the drop-down editor used in the listed grid columns.
    ''' </summary>
    Private Sub GSCForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then On Error Resume Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'Set the controls font to reflect the current display type
        SetFonts(Me)

        SizeGridGeneric(GRD_Goals, 10, 0, False, False)
        SizeGridGeneric(GRD_ScaleTable, 10, 0, False, False)
        SizeGridGeneric(GRD_Variables, 10, 0, False, False)

        GRD_Goals.AutoSizeCols(1, 13, 20)
        GRD_Variables.AutoSizeCols(2, 8, 20)

        ' At complexity 100 or above the button is hidden; below that it stays visible but is
        ' disabled when the current scenario number is 1.
        If ComplexityLevel >= 100 Then
            BTN_SameAsParent.Visible = False
        Else
            If ScenarioMgr.CurrentNumber = 1 Then
                BTN_SameAsParent.Enabled = False
            Else
                'We will just leave it default.
            End If
        End If
        ' Columns 2 to 6 of the variables grid and the listed goal-grid columns edit through the
        ' shared combo box editors instead of free text.
        CType(GRD_Variables.ColumnCollection(2), C1.Win.C1FlexGrid.Column).Editor = CMB_VariableEditor
        CType(GRD_Variables.ColumnCollection(3), C1.Win.C1FlexGrid.Column).Editor = CMB_VariableEditor
        CType(GRD_Variables.ColumnCollection(4), C1.Win.C1FlexGrid.Column).Editor = CMB_VariableEditor
        CType(GRD_Variables.ColumnCollection(5), C1.Win.C1FlexGrid.Column).Editor = CMB_VariableEditor
        CType(GRD_Variables.ColumnCollection(6), C1.Win.C1FlexGrid.Column).Editor = CMB_VariableEditor
        CType(GRD_Goals.ColumnCollection(2), C1.Win.C1FlexGrid.Column).Editor = CMB_GoalEditor
        CType(GRD_Goals.ColumnCollection(3), C1.Win.C1FlexGrid.Column).Editor = CMB_GoalEditor
        CType(GRD_Goals.ColumnCollection(4), C1.Win.C1FlexGrid.Column).Editor = CMB_GoalEditor
        CType(GRD_Goals.ColumnCollection(8), C1.Win.C1FlexGrid.Column).Editor = CMB_GoalEditor
        CType(GRD_Goals.ColumnCollection(10), C1.Win.C1FlexGrid.Column).Editor = CMB_GoalEditor
        CType(GRD_Goals.ColumnCollection(9), C1.Win.C1FlexGrid.Column).Editor = CMB_GoalEditor
        CType(GRD_Goals.ColumnCollection(11), C1.Win.C1FlexGrid.Column).Editor = CMB_GoalEditor
        CType(GRD_Goals.ColumnCollection(5), C1.Win.C1FlexGrid.Column).Editor = CMB_GoalEditor
        CType(GRD_Goals.ColumnCollection(7), C1.Win.C1FlexGrid.Column).Editor = CMB_GoalEditor
        CType(GRD_Goals.ColumnCollection(12), C1.Win.C1FlexGrid.Column).Editor = CMB_GoalEditor
    End Sub
    ''' <summary>
    ''' Fills the option lists and copies GSCData.DOTCtrlData values into the controls. Each combo
    ''' is cleared with BindStart/BindEnd and refilled with display text paired with the numeric
    ''' value that TransferGSCOptParameters later stores.
    ''' </summary>
    Private Sub LoadGSCOptParameters()
        Dim I As Integer

        With CMB_SearchMethod
            .BindStart()
            .BindEnd()

            ' Search methods carry values 1 to 3.
            For I = 1 To 3
                .AFTListAdd(GetGSCSearchMethodText(I, 0), I)
            Next I
            .SelectedIndex = 0
        End With

        With CMB_GoalSeekingMethod
            .BindStart()
            .BindEnd()
            ' Below complexity 100 both goal-seek methods (values 0 and 1) are offered; otherwise
            ' only method 0 is listed.
            If ComplexityLevel < 100 Then
                For I = 0 To 1
                    .AFTListAdd(GetGSCGoalSeekMethodText(I, 0), I)
                Next I
            Else
                .AFTListAdd(GetGSCGoalSeekMethodText(0, 0), 0)
            End If
            .SelectedIndex = 0
        End With
        With CMB_GradientMethod
            .BindStart()
            .BindEnd()
            ' The gradient list holds values -1 and 0.
            For I = -1 To 0
                .AFTListAdd(GetDerivativeMethodText(I, False), I)
            Next I

            ' Slot 20 is rounded to a whole number; 0 selects the item with value 0, and any other
            ' number, including positive values, selects -1.
            If NearLong(GSCData.DOTCtrlData(20).ParamVal, True) = 0 Then
                .SelectedIndex = CMB_GradientMethod.AFTListGetIndex(0)
            Else
                .SelectedIndex = CMB_GradientMethod.AFTListGetIndex(-1)
            End If

            .Tag = DOTCtrlEnum.DOTCtrlIGRAD
        End With

        ' Each text box gets its slot's value, and its Tag is set to the enum whose value
        ' UpdateDescription uses as the DOTCtrlData index for the description.
        TXT_RelativeFiniteDifference.Text = ToSTR(GSCData.DOTCtrlData(9).ParamVal)
        TXT_RelativeFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCH

        TXT_AbsoluteFiniteDifference.Text = ToSTR(GSCData.DOTCtrlData(10).ParamVal)
        TXT_AbsoluteFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCHM

        TXT_RelativeObjConvergence.Text = ToSTR(GSCData.DOTCtrlData(8).ParamVal)
        TXT_RelativeObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDELOBJ

        TXT_AbsoluteObjConvergence.Text = ToSTR(GSCData.DOTCtrlData(7).ParamVal)
        TXT_AbsoluteObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDABOBJ

        ' Iteration counts are rounded with NearLong before display, so a stored 10.6 shows as a
        ' whole number.
        TXT_MaxIterations.Text = ToSTR(NearLong(GSCData.DOTCtrlData(1).ParamVal, True))
        TXT_MaxIterations.Tag = DOTCtrlEnum.DOTCtrlITMAX

        TXT_ConsecutiveIterations.Text = ToSTR(NearLong(GSCData.DOTCtrlData(2).ParamVal, True))
        TXT_ConsecutiveIterations.Tag = DOTCtrlEnum.DOTCtrlITRMOP

        TXT_MaxSubIterations.Text = ToSTR(NearLong(GSCData.DOTCtrlData(3).ParamVal, True))
        TXT_MaxSubIterations.Tag = DOTCtrlEnum.DOTCtrlJTMAX

        TXT_ConsecutiveSubIterations.Text = ToSTR(NearLong(GSCData.DOTCtrlData(4).ParamVal, True))
        TXT_ConsecutiveSubIterations.Tag = DOTCtrlEnum.DOTCtrlITRMST

        TXT_ObjScaledValue.Text = ToSTR(GSCData.DOTCtrlData(17).ParamVal)
        TXT_ObjScaledValue.Tag = DOTCtrlEnum.DOTCtrlObjScaleValue
        TXT_DVScaledValue.Text = ToSTR(GSCData.DOTCtrlData(21).ParamVal)
        TXT_DVScaledValue.Tag = DOTCtrlEnum.DOTCtrlDVScaleValue

        ' Slot 24 packs two choices: add 1 for do-not-normalize and add 2 for weight factors on
        ' goals. For example, 3 means do not normalize and use weight factors. A value outside 0
        ' to 3 leaves both controls as they were.
        Select Case NearInteger(GSCData.DOTCtrlData(24).ParamVal, True)
            Case 0
                OPT_GoalWeighting_Normalize.Checked = True
                CHK_UseWeightFactorsOnGoals.Checked = False
            Case 1
                OPT_GoalWeighting_DoNotNormalize.Checked = True
                CHK_UseWeightFactorsOnGoals.Checked = False
            Case 2
                OPT_GoalWeighting_Normalize.Checked = True
                CHK_UseWeightFactorsOnGoals.Checked = True
            Case 3
                OPT_GoalWeighting_DoNotNormalize.Checked = True
                CHK_UseWeightFactorsOnGoals.Checked = True
        End Select
        ' The handler is called directly because setting Checked in code might leave the same
        ' value and raise no event, yet the dependent controls must match the loaded state.
        CHK_UseWeightFactorsOnGoals_CheckedChanged(CHK_UseWeightFactorsOnGoals, Nothing)
        FRM_GoalWeighting.Tag = DOTCtrlEnum.DOTCtrlGoalWeighting

        ' Print levels 0 to 7 are listed. A positive slot 18 checks the box and selects the list
        ' index equal to the rounded level; TransferGSCOptParameters stores SelectedIndex back, so
        ' the value round-trips as an index.
        FillComboNumbers(CMB_IPRINT, 0, 7, 1, "Level", True)
        If GSCData.DOTCtrlData(18).ParamVal > 0 Then
            CHK_IPRINT.CheckState = System.Windows.Forms.CheckState.Checked
            CMB_IPRINT.SelectedIndex = NearLong(GSCData.DOTCtrlData(18).ParamVal, True)
        Else
            CHK_IPRINT.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        CHK_IPRINT.Tag = DOTCtrlEnum.DOTCtrlIPRINT
        CMB_IPRINT.Tag = DOTCtrlEnum.DOTCtrlIPRINT

        ' Separator values are 2 for tab and 0 for comma, and tab is selected first; the fallback
        ' picks the first item if the lookup finds nothing.
        With CMB_DebugSeparator
            .BindStart()
            .BindEnd()
            .AFTListAdd("Tab Separated", 2)
            .AFTListAdd("Comma Separated", 0)
            .SelectedIndex = CMB_DebugSeparator.AFTListGetIndex(2)
            If .SelectedIndex < 0 Then .SelectedIndex = 0
        End With

        ' Slot 19 stores the separator value plus 1 so that 0 can mean debug output is off. For
        ' example, a stored 3 becomes 2 and selects Tab, and a stored 1 becomes 0 and selects
        ' Comma.
        If GSCData.DOTCtrlData(19).ParamVal > 0 Then
            CHK_TextDebug.CheckState = System.Windows.Forms.CheckState.Checked
            CMB_DebugSeparator.SelectedIndex = CMB_DebugSeparator.AFTListGetIndex(NearLong(GSCData.DOTCtrlData(19).ParamVal, True) - 1)
        Else
            CHK_TextDebug.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        CHK_TextDebug.Tag = DOTCtrlEnum.DOTCtrlOPTDEBUG
        CMB_DebugSeparator.Tag = DOTCtrlEnum.DOTCtrlOPTDEBUG

        ' The saved method is looked up by value; a value the list does not hold, such as 1 when
        ' only method 0 is offered, falls back to the first item.
        CMB_GoalSeekingMethod.AFTListSetSelectedItem(NearLong(GSCData.DOTCtrlData(26).ParamVal, True), True)
        If (CMB_GoalSeekingMethod.SelectedIndex < 0) Then
            CMB_GoalSeekingMethod.SelectedIndex = 0
        End If

        ' This uses the same by-value lookup and first-item fallback as the goal-seek method.
        CMB_SearchMethod.AFTListSetSelectedItem(NearLong(GSCData.DOTCtrlData(25).ParamVal, True), True)
        If (CMB_SearchMethod.SelectedIndex < 0) Then
            CMB_SearchMethod.SelectedIndex = 0
        End If

        ' The initial beta setting applies only to goal-seek method 1. A negative slot 27 means
        ' automatic; any other value is shown as the user's starting value.
        If CMB_GoalSeekingMethod.AFTListSelectedValue = 1 Then
            OPT_BetaAuto.Checked = False
            OPT_BetaUser.Checked = False
            If (GSCData.DOTCtrlData(27).ParamVal < 0) Then
                OPT_BetaAuto.Checked = True
            Else
                OPT_BetaUser.Checked = True
                TXT_BetaInitial.Text = GSCData.DOTCtrlData(27).ParamVal
            End If
        End If
    End Sub


    ''' <summary>
    ''' Each parameter text box shows its own description on a mouse press through the shared
    ''' UpdateDescription routine.
    ''' </summary>
    Private Sub TXT_AbsoluteFiniteDifference_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_AbsoluteFiniteDifference.MouseDown
        UpdateDescription(eventSender)
    End Sub
    Private Sub TXT_AbsoluteObjConvergence_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_AbsoluteObjConvergence.MouseDown
        UpdateDescription(eventSender)
    End Sub

    Private Sub TXT_ConsecutiveIterations_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_ConsecutiveIterations.MouseDown
        UpdateDescription(eventSender)
    End Sub
    Private Sub TXT_ConsecutiveSubIterations_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_ConsecutiveSubIterations.MouseDown
        UpdateDescription(eventSender)
    End Sub
    Private Sub TXT_DVScaledValue_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_DVScaledValue.MouseDown
        UpdateDescription(eventSender)
    End Sub
    Private Sub TXT_MaxIterations_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_MaxIterations.MouseDown
        UpdateDescription(eventSender)
    End Sub
    Private Sub TXT_MaxSubIterations_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_MaxSubIterations.MouseDown
        UpdateDescription(eventSender)
    End Sub
    Private Sub TXT_ObjScaledValue_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_ObjScaledValue.MouseDown
        UpdateDescription(eventSender)
    End Sub
    Private Sub TXT_RelativeFiniteDifference_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_RelativeFiniteDifference.MouseDown
        UpdateDescription(eventSender)
    End Sub
    ''' <summary>
    ''' Writes "Description: " plus text chosen by the control's Tag to the description label. A
    ''' positive tag is used as an index into the control array that belongs to the tag's enum type
    ''' (DOT, GA or PS). A tag of -1 gives fixed search-method text. A missing Tag leaves the label
    ''' unchanged, and a tag of 0 shows the prefix alone.
    ''' </summary>
    Private Sub UpdateDescription(ByRef sender As Object)
        Dim ctl As System.Windows.Forms.Control = sender
        Dim controlTag As Integer = CInteger(ctl.Tag, False)
        Dim result As String

        If Not ctl.Tag Is Nothing Then
            result = "Description: "
            If controlTag > 0 Then
                ' The type check matters because the same integer can index any of the three
                ' arrays; a positive tag of some other type adds no text.
                If ctl.Tag.GetType = GetType(DOTCtrlEnum) Then
                    result = result & GSCData.DOTCtrlData(controlTag).ParamDescription
                ElseIf ctl.Tag.GetType = GetType(GACtrlEnum) Then
                    result = result & GSCData.GACtrlData(controlTag).ParamDescription
                ElseIf ctl.Tag.GetType = GetType(PSCtrlEnum) Then
                    result = result & GSCData.PSCtrlData(controlTag).ParamDescription
                End If
            ElseIf controlTag = -1 Then
                result = result & "Numerical search method."
            End If
            LBL_Description.Text = result
        End If
    End Sub

    Private Sub TXT_RelativeObjConvergence_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_RelativeObjConvergence.MouseDown
        UpdateDescription(eventSender)
    End Sub
    ''' <summary>
    ''' Reverses LoadGSCOptParameters: control values are parsed and written into the same
    ''' DOTCtrlData slots with the same encodings, so a change to one routine needs the matching
    ''' change in the other.
    ''' </summary>
    Private Sub TransferGSCOptParameters()
        GSCData.DOTCtrlData(9).ParamVal = CDouble(TXT_RelativeFiniteDifference.Text, False, False)
        GSCData.DOTCtrlData(10).ParamVal = CDouble(TXT_AbsoluteFiniteDifference.Text, False, False)

        GSCData.DOTCtrlData(8).ParamVal = CDouble(TXT_RelativeObjConvergence.Text, False, False)
        GSCData.DOTCtrlData(7).ParamVal = CDouble(TXT_AbsoluteObjConvergence.Text, False, False)

        ' Iteration counts are parsed as whole numbers.
        GSCData.DOTCtrlData(1).ParamVal = CLong(TXT_MaxIterations.Text, False)
        GSCData.DOTCtrlData(2).ParamVal = CLong(TXT_ConsecutiveIterations.Text, False)
        GSCData.DOTCtrlData(3).ParamVal = CLong(TXT_MaxSubIterations.Text, False)
        GSCData.DOTCtrlData(4).ParamVal = CLong(TXT_ConsecutiveSubIterations.Text, False)

        ' The gradient choice is stored as the combo's item value, -1 or 0, and not as its list
        ' position.
        GSCData.DOTCtrlData(20).ParamVal = CMB_GradientMethod.AFTListSelectedValue

        GSCData.DOTCtrlData(17).ParamVal = CDouble(TXT_ObjScaledValue.Text, False, False)
        GSCData.DOTCtrlData(21).ParamVal = CDouble(TXT_DVScaledValue.Text, False, False)

        ' The normalize radio button sets the base value 0 or 1, and the checkbox adds 2, giving
        ' the four codes 0 to 3 that LoadGSCOptParameters decodes.
        If OPT_GoalWeighting_Normalize.Checked Then
            GSCData.DOTCtrlData(24).ParamVal = 0 'Normalize, no weight factors.
        ElseIf OPT_GoalWeighting_DoNotNormalize.Checked Then
            GSCData.DOTCtrlData(24).ParamVal = 1 'Do not normalize, no weight factors.
        End If
        If IsCheckBoxChecked(CHK_UseWeightFactorsOnGoals) Then
            GSCData.DOTCtrlData(24).ParamVal = GSCData.DOTCtrlData(24).ParamVal + 2
        End If

        GSCData.DOTCtrlData(26).ParamVal = CMB_GoalSeekingMethod.AFTListSelectedValue
        GSCData.DOTCtrlData(25).ParamVal = CMB_SearchMethod.AFTListSelectedValue

        ' Slot 27 defaults to -1, which means automatic. It is replaced by the typed beta only
        ' when goal-seek method 1 is chosen and the user option is checked, so the loader shows
        ' automatic in every other case.
        GSCData.DOTCtrlData(27).ParamVal = -1
        If CMB_GoalSeekingMethod.AFTListSelectedValue = 1 Then
            If OPT_BetaUser.Checked Then
                GSCData.DOTCtrlData(27).ParamVal = CDouble(TXT_BetaInitial.Text, False, False)
            End If

        End If

        ' An unchecked box stores 0, so the loader shows it unchecked; the level saved is the
        ' combo's list index.
        If CHK_IPRINT.CheckState = System.Windows.Forms.CheckState.Checked Then
            GSCData.DOTCtrlData(18).ParamVal = CMB_IPRINT.SelectedIndex
        Else
            GSCData.DOTCtrlData(18).ParamVal = 0
        End If

        If CHK_TextDebug.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' The +1 here matches the -1 in the loader. Tab (2) is saved as 3 and comma (0) as 1.
            GSCData.DOTCtrlData(19).ParamVal = CMB_DebugSeparator.AFTListSelectedValue + 1
        Else
            GSCData.DOTCtrlData(19).ParamVal = 0
        End If

    End Sub

    ''' <summary>
    ''' Resets the variables grid to its header row alone, with nine columns. Column 0 is the
    ''' centered row-header column, and columns 2 and 4 hold the object type and number that the
    ''' double-click and right-click handlers read back.
    ''' </summary>
    Private Sub SetupGridVariable()
        Dim i As Integer
        Dim RowNum As Integer

        With GRD_Variables
            'Set the number of rows and columns for each
            .Rows = 1
            .Cols = 9

            RowNum = 0
            .set_TextMatrix(RowNum, 1, "Apply") 'Apply flag
            .set_TextMatrix(RowNum, 2, "Object Type") ' Object Type
            .set_TextMatrix(RowNum, 3, "Junction Type")
            .set_TextMatrix(RowNum, 4, "Object Number" & vbCrLf & "and Name") ' Object Number and Name
            .set_TextMatrix(RowNum, 5, "Variable" & vbCrLf & "Parameter") ' Variable Parameter
            .set_TextMatrix(RowNum, 6, "Link To") ' Linked Object
            .set_TextMatrix(RowNum, 7, "Lower Bound" & vbCrLf & "(Optional)") ' Lower bound
            .set_TextMatrix(RowNum, 8, "Upper Bound" & vbCrLf & "(Optional)") ' Upper bound

            For i = 0 To 8
                .set_FixedAlignment(i, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterTop)
                .set_ColAlignment(i, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter)
            Next i
            .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter)

            .AutoSizeCols(1, 8, 20)
        End With
    End Sub
    ''' <summary>
    ''' Resets the goals grid to its header row alone, with fourteen columns. Headers are set out of
    ''' column order but cover columns 1 to 13. Columns 0 and 5 are centered, and the rest are
    ''' left-aligned.
    ''' </summary>
    Private Sub SetupGridGoal()
        Dim i As Integer
        With GRD_Goals
            'Set the number of rows and columns for each
            .Rows = 1
            .Cols = 14

            .set_TextMatrix(0, 1, "Apply") 'Apply flag

            .set_TextMatrix(0, 2, "Goal Type") ' Goal Type
            .set_TextMatrix(0, 3, "Object" & vbCrLf & "Type") ' Object Type
            .set_TextMatrix(0, 4, "Goal" & vbCrLf & "Parameter") ' Goal Parameter

            .set_TextMatrix(0, 8, "Object" & vbCrLf & "#1 ID") 'Object #1 ID
            .set_TextMatrix(0, 9, "Object #1" & vbCrLf & "Location") ' Object #1 Location
            .set_TextMatrix(0, 10, "Object" & vbCrLf & "#2 ID") 'Object #2 ID
            .set_TextMatrix(0, 11, "Object #2" & vbCrLf & "Location") ' Object #2 Location

            .set_TextMatrix(0, 5, "Criteria") 'Criteria
            .set_TextMatrix(0, 6, "Goal" & vbCrLf & "Value") 'Goal Value
            .set_TextMatrix(0, 7, "Goal" & vbCrLf & "Units") ' Goal Units
            .set_TextMatrix(0, 12, "Transient Table") 'Transient Table
            .set_TextMatrix(0, 13, "Weighting" & vbCrLf & "Factor") ' Weighting Factor

            For i = 0 To 13
                .set_FixedAlignment(i, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterTop)
                .set_ColAlignment(i, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter)
            Next i
            .set_ColAlignment(5, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter)
            .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter)
        End With
        ' The differential-goal columns are shown or hidden before the columns are auto-sized.
        ShowHideDifferentialGoalColumns()
        GRD_Goals.AutoSizeCols(1, 13, 20)
    End Sub
End Class
