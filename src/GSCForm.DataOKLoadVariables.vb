' Checks the goal seek and control settings entered on this form, and fills the variables grid
' from the shared variable list. DataOK runs its checks in a fixed order over GRD_Variables,
' GRD_Goals and the numeric text boxes. Most hard failures show a message and end the function
' with False, while the count-mismatch warning only marks the result and lets the later checks
' run. LoadGSCVariables writes each grid row with a checkbox in column 1 and text in columns 2 to
' 8. DataOK, CalcNumAppliedGoals and CalcNumAppliedVariables read those same column numbers back,
' so a column change must be made in all of them. The check-box handlers enable their combo boxes
' and pick a default entry, and the focus and mouse handlers pass the control to
' UpdateDescription.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GSCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DataOK starts as True and becomes False on any failure. If the user answers No to the count
    ''' warning, it is set to False but the goal-value, bound and magnitude checks still run and can
    ''' show further messages. Answering Yes to the Beta Method offer changes CMB_GoalSeekingMethod
    ''' as a side effect.
    ''' </summary>
    Private Function DataOK() As Boolean

        Dim MsgString As New System.Text.StringBuilder
        ' ValueError is handed to each CheckParameterMagnitude call below and tested after them,
        ' so any of those calls that raises it makes DataOK False.
        Dim ValueError As Boolean
        ValueError = False
        DataOK = True
        Dim numAppliedGoals, numAppliedVariables As Integer
        Dim result As DialogResult
        Dim row, row2, r1, r2 As Integer

        'First, before anything else, make sure no junctions or pipes are used more than once as a variable.
        'Possibly an input error such as selecting incoming pressure as the variable and as the outgoing pressure.
        'This is never OK.
        With GRD_Variables
            ' Row 0 is the header, so every grid loop starts at 1. Each checked row is compared
            ' with every later checked row, and a match needs the same object text in column 4 and
            ' the same parameter text in column 5. For example, if rows 2 and 5 are both checked
            ' with the same junction and parameter, the message names that object and DataOK
            ' returns False.
            For row = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, row, 1, row, 1) = CellCheckedSettings.flexChecked Then
                    For row2 = row + 1 To .Rows - 1
                        If .TextMatrix(row, 4) = .TextMatrix(row2, 4) _
                            And .Cell(CellPropertySettings.flexcpChecked, row2, 1, row2, 1) = CellCheckedSettings.flexChecked _
                            And .TextMatrix(row, 5) = .TextMatrix(row2, 5) Then
                            ' Column 2 holds PipeConstant or JunctionConstant as written by
                            ' LoadGSCVariables, and it picks the word that starts the message.
                            If .TextMatrix(row, 2) = PipeConstant Then
                                MsgString.Append("Pipe ")
                            ElseIf .TextMatrix(row, 2) = JunctionConstant Then
                                MsgString.Append("Junction ")
                            End If
                            MsgString.Append(.TextMatrix(row, 4)).Append(" is used more than once as a variable based on the same parameter. Cannot use the same junction with same parameter as a variable more than once.")
                            COMMON.ShowMessage(MsgString.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            ' MsgString is reused by every message in this function, so it is
                            ' cleared after each one is shown.
                            MsgString.Clear()
                            ' GoTo ExitSub skips all remaining checks and keeps the False result.
                            DataOK = False : GoTo ExitSub
                        End If
                    Next
                End If
            Next
        End With

        'Second, check for duplicate goals.  Duplicate goals may possibly be acceptable but display a warning.

        With GRD_Goals
            For r1 = 1 To .Rows - 1
                Dim goalName1 As String
                ' The text is read through the Cell property over the span from column 2 to column
                ' 13 of the row. Two rows whose results compare equal are treated as the same
                ' goal.
                goalName1 = CStr(.Cell(CellPropertySettings.flexcpText, r1, 2, r1, 13))
                For r2 = r1 + 1 To .Rows - 1
                    Dim goalName2 As String
                    goalName2 = CStr(.Cell(CellPropertySettings.flexcpText, r2, 2, r2, 13))
                    ' Both rows must be checked. Unchecked rows with the same text are not
                    ' reported.
                    If goalName1 = goalName2 And .Cell(CellPropertySettings.flexcpChecked, r1, 1, r1, 1) = CellCheckedSettings.flexChecked And .Cell(CellPropertySettings.flexcpChecked, r2, 1, r2, 1) = CellCheckedSettings.flexChecked Then
                        ' Grid row numbers are shown as goal numbers, so row 1 appears as Goal #1.
                        MsgString.Append("Goals #").Append(CommonStrings.ToSTR(r1)).Append(" and #").Append(CommonStrings.ToSTR(r2)).Append(" are the same. Cannot use duplicate goals.")
                        COMMON.ShowMessage(MsgString.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        MsgString.Clear()
                        DataOK = False : GoTo ExitSub
                    End If
                Next
            Next
        End With

        ' Linked variables are left out of this count, so a variable tied to another object does
        ' not need a goal of its own.
        numAppliedVariables = CalcNumAppliedVariables()
        numAppliedGoals = CalcNumAppliedGoals() 'Number of goals must equal number of variables for Newton Raphson option.

        ' When CMB_GoalSeekingMethod has the value 1, a mismatch is accepted with no message.
        If numAppliedGoals <> numAppliedVariables Then
            'If the Beta Method is used then goal seeking tolerances will equal numerical control,
            'if GoalSeek Method is used then goal tolerances will be used for the solution.
            'A warning is appropriate, just as we have for the prediction of the thermal conditions and heat pass for a description of numerical control tolerances.
            If CMB_GoalSeekingMethod.AFTListSelectedValue <> 1 Then
                ' Example: 3 applied, unlinked variables with 2 applied goals and a method other
                ' than 1 shows this Yes/No prompt. Answering No sets DataOK to False, and
                ' answering Yes leaves it True.
                MsgString.Append("Number of applied unlinked variables = ").AppendLine(CommonStrings.ToSTR(numAppliedVariables))
                MsgString.Append("Number of applied goals = ").AppendLine(CommonStrings.ToSTR(numAppliedGoals))
                MsgString.AppendLine()
                MsgString.AppendLine("Caution. To use Goal Seek and Control the number of applied, unlinked variables should be the same as the number applied goals.")
                MsgString.AppendLine()
                MsgString.AppendLine("You can come back later and resolve this. If not resolved, the Solver may not be able to give a valid, unique result.")
                MsgString.AppendLine()
                MsgString.AppendLine("Tip: The Beta Method, selected on the Numerical Control tab, could be used in this case.")
                MsgString.AppendLine()
                MsgString.AppendLine("Do you want still want to exit?")
                result = COMMON.ShowMessage(MsgString.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                MsgString.Clear()
                If result = DialogResult.No Then
                    DataOK = False
                End If
            End If
        Else
            'If the Beta Method (New Method) is not selected and there are two or more variables then pose this possibility.
            If numAppliedVariables > 1 And CMB_GoalSeekingMethod.AFTListSelectedValue <> 1 Then
                ' This offer appears only when the counts match, there are two or more variables,
                ' and the method value is not 1. For example, 2 variables with 2 goals shows it,
                ' while 1 variable with 1 goal does not.
                MsgString.AppendLine("The Beta Method, selected on the Numerical Control tab, is recommended when there are two or more variables.")
                MsgString.AppendLine()
                MsgString.AppendLine("Would you like to change to the Beta Method now?")
                result = COMMON.ShowMessage(MsgString.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                MsgString.Clear()
                If result = DialogResult.Yes Then
                    ' Yes selects list item 1 and does not change the result.
                    CMB_GoalSeekingMethod.AFTListSetSelectedItem(1, True)
                End If
            End If
        End If

        With GRD_Goals
            For row = 1 To .Rows - 1
                ' Every goal row needs text in column 6, whether or not it is checked. An empty
                ' value stops validation.
                If String.IsNullOrEmpty(.TextMatrix(row, 6)) Then
                    MsgString.Append("Goal #").Append(CommonStrings.ToSTR(row)).Append(" does Not have a value.")
                    COMMON.ShowMessage(MsgString.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    MsgString.Clear()
                    DataOK = False : GoTo ExitSub
                End If
            Next
        End With


        With GRD_Variables
            For row = 1 To .Rows - 1
                ' Only checked rows with both bounds filled in are compared, with column 7 as the
                ' lower bound and column 8 as the upper bound. For example, lower 10 and upper 10
                ' is rejected, and lower 5 and upper 10 passes. Empty bound columns come from
                ' LoadGSCVariables when a bound is at or below the special flag value.
                If .Cell(CellPropertySettings.flexcpChecked, row, 1, row, 1) = CellCheckedSettings.flexChecked AndAlso Not String.IsNullOrEmpty(.TextMatrix(row, 8)) And Not String.IsNullOrEmpty(.TextMatrix(row, 7)) Then
                    If CommonNumbers.CSingle(.TextMatrix(row, 8), False, False) <= CommonNumbers.CSingle(.TextMatrix(row, 7), False, False) Then
                        MsgString.Append("Variable #").Append(CommonStrings.ToSTR(row)).Append(" (Junction ").Append(.TextMatrix(row, 4)).Append(") has a lower bound which is greater than or equal to the upper bound.")
                        COMMON.ShowMessage(MsgString.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        ' This returns at once, so the magnitude checks below are not reached.
                        Return False
                    End If
                End If
            Next
        End With

        ' Each text box's Tag indexes DOTCtrlData to get the parameter name shown by the check.
        ' The first eight boxes are checked against a MinimumLimit of 0 with no maximum (None).
        ' All ten calls run one after another, whatever earlier calls found.
        CommonControls.CheckParameterMagnitude(TXT_MaxIterations, Optimization.GSCData.DOTCtrlData(TXT_MaxIterations.Tag).ParamName, 0.0F, magnitudeValueTypeEnum.MinimumLimit, 0.0F, magnitudeValueTypeEnum.None, ValueError, False)
        CommonControls.CheckParameterMagnitude(TXT_ConsecutiveIterations, Optimization.GSCData.DOTCtrlData(TXT_ConsecutiveIterations.Tag).ParamName, 0.0F, magnitudeValueTypeEnum.MinimumLimit, 0.0F, magnitudeValueTypeEnum.None, ValueError, False)
        CommonControls.CheckParameterMagnitude(TXT_MaxSubIterations, Optimization.GSCData.DOTCtrlData(TXT_MaxSubIterations.Tag).ParamName, 0.0F, magnitudeValueTypeEnum.MinimumLimit, 0.0F, magnitudeValueTypeEnum.None, ValueError, False)
        CommonControls.CheckParameterMagnitude(TXT_ConsecutiveSubIterations, Optimization.GSCData.DOTCtrlData(TXT_ConsecutiveSubIterations.Tag).ParamName, 0.0F, magnitudeValueTypeEnum.MinimumLimit, 0.0F, magnitudeValueTypeEnum.None, ValueError, False)
        CommonControls.CheckParameterMagnitude(TXT_AbsoluteObjConvergence, Optimization.GSCData.DOTCtrlData(TXT_AbsoluteObjConvergence.Tag).ParamName, 0.0F, magnitudeValueTypeEnum.MinimumLimit, 0.0F, magnitudeValueTypeEnum.None, ValueError, False)
        CommonControls.CheckParameterMagnitude(TXT_RelativeObjConvergence, Optimization.GSCData.DOTCtrlData(TXT_RelativeObjConvergence.Tag).ParamName, 0.0F, magnitudeValueTypeEnum.MinimumLimit, 0.0F, magnitudeValueTypeEnum.None, ValueError, False)
        CommonControls.CheckParameterMagnitude(TXT_RelativeFiniteDifference, Optimization.GSCData.DOTCtrlData(TXT_RelativeFiniteDifference.Tag).ParamName, 0.0F, magnitudeValueTypeEnum.MinimumLimit, 0.0F, magnitudeValueTypeEnum.None, ValueError, False)
        CommonControls.CheckParameterMagnitude(TXT_AbsoluteFiniteDifference, Optimization.GSCData.DOTCtrlData(TXT_AbsoluteFiniteDifference.Tag).ParamName, 0.0F, magnitudeValueTypeEnum.MinimumLimit, 0.0F, magnitudeValueTypeEnum.None, ValueError, False)
        ' A text of "-1" skips the check for the two scaled-value boxes. Any other value is
        ' checked with MinimumLimitInclusive against 0 rather than MinimumLimit.
        If TXT_ObjScaledValue.Text <> CStr(-1) Then CommonControls.CheckParameterMagnitude(TXT_ObjScaledValue, Optimization.GSCData.DOTCtrlData(TXT_ObjScaledValue.Tag).ParamName, 0.0F, magnitudeValueTypeEnum.MinimumLimitInclusive, 0.0F, magnitudeValueTypeEnum.None, ValueError, False)
        If TXT_DVScaledValue.Text <> CStr(-1) Then CommonControls.CheckParameterMagnitude(TXT_DVScaledValue, Optimization.GSCData.DOTCtrlData(TXT_DVScaledValue.Tag).ParamName, 0.0F, magnitudeValueTypeEnum.MinimumLimitInclusive, 0.0F, magnitudeValueTypeEnum.None, ValueError, False)

        If ValueError Then
            DataOK = False
        End If

' Every GoTo lands here with DataOK already False, and normal flow also ends here with whatever
' value DataOK has by then.
ExitSub:
    End Function


    Private Sub CHK_IPRINT_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CHK_IPRINT.CheckStateChanged

        ' The print-level combo can only be used while the box is checked. Unchecking it disables
        ' the combo but keeps its selection.
        CMB_IPRINT.Enabled = (CHK_IPRINT.CheckState = System.Windows.Forms.CheckState.Checked)

        ' Checking the box while index 0 is selected moves the selection to index 6, so a checked
        ' box starts from that entry.
        If CHK_IPRINT.CheckState = System.Windows.Forms.CheckState.Checked And CMB_IPRINT.SelectedIndex = 0 Then
            CMB_IPRINT.SelectedIndex = 6
        End If

    End Sub

    Private Sub CHK_IPRINT_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles CHK_IPRINT.MouseDown

        ' Pressing the mouse on the check box, or selecting or entering the combo boxes below,
        ' passes that control to UpdateDescription.
        UpdateDescription(eventSender)

    End Sub

    Private Sub CHK_TextDebug_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CHK_TextDebug.CheckStateChanged

        ' The separator combo is enabled only while text debug output is checked.
        CMB_DebugSeparator.Enabled = CHK_TextDebug.CheckState = System.Windows.Forms.CheckState.Checked

        If CHK_TextDebug.CheckState = System.Windows.Forms.CheckState.Checked And CMB_DebugSeparator.SelectedIndex = -1 Then
            ' If nothing is selected (-1) when the box is checked, AFTListGetIndex finds the index
            ' of the list item whose value is 2 and selects it.
            CMB_DebugSeparator.SelectedIndex = CMB_DebugSeparator.AFTListGetIndex(2)
        End If

    End Sub


    Private Sub CHK_TextDebug_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles CHK_TextDebug.MouseDown

        UpdateDescription(eventSender)

    End Sub

    Private Sub CMB_DebugSeparator_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_DebugSeparator.SelectedIndexChanged

        UpdateDescription(eventSender)

    End Sub

    Private Sub CMB_DebugSeparator_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_DebugSeparator.Enter

        UpdateDescription(eventSender)

    End Sub

    Private Sub CMB_IPRINT_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_IPRINT.Enter

        UpdateDescription(eventSender)

    End Sub

    ''' <summary>
    ''' Checked goals are counted whether or not they have a value. DataOK compares this count with
    ''' CalcNumAppliedVariables.
    ''' </summary>
    Private Function CalcNumAppliedGoals() As Integer
        'Count the goals that are checked as applied.
        Dim NumApplied As Integer = 0
        Dim row As Integer
        With GRD_Goals
            For row = 1 To .Rows - 1
                ' Column 1 is the applied checkbox that LoadGSCVariables sets from each Apply
                ' flag.
                If .Cell(CellPropertySettings.flexcpChecked, row, 1, row, 1) = CellCheckedSettings.flexChecked Then
                    NumApplied += 1
                End If
            Next
        End With
        CalcNumAppliedGoals = NumApplied
    End Function

    ''' <summary>
    ''' A row counts only when it is checked and column 6 equals NullConstant. LoadGSCVariables
    ''' writes NullConstant there when a variable has no LinkTag.
    ''' </summary>
    Private Function CalcNumAppliedVariables() As Integer
        'Count the variables that are checked as applied and are not linked to another object.
        Dim NumApplied As Integer = 0
        Dim row As Integer
        With GRD_Variables
            For row = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, row, 1, row, 1) = CellCheckedSettings.flexChecked And .TextMatrix(row, 6) = NullConstant Then
                    NumApplied += 1
                End If
            Next
        End With
        CalcNumAppliedVariables = NumApplied
    End Function

    ''' <summary>
    ''' Rows are first sized for every variable, then trimmed to the number actually written. A
    ''' variable is included only when IsTagOKToUse returns False for its object tag in the junction
    ''' register (ObjectType above 0) or the pipe register (ObjectType 0). Negative ObjectType
    ''' values are never included.
    ''' </summary>
    Private Sub LoadGSCVariables()
        'Populate the variables Grid (GSC summary page)
        'Select all variables, variables that are not initial conditions or demands.

        Dim VType, i, j As Integer
        Dim VCount As Integer
        VCount = 0
        With GRD_Variables
            .Rows = GlobalMod.GSCManager.NumVariables + 1 'Set Rows count in grid.
            For i = 1 To GlobalMod.GSCManager.NumVariables
                ' Included variables fill rows without gaps. For example, if variables 1 to 4
                ' exist and variable 2 is skipped, rows 1, 2 and 3 hold variables 1, 3 and 4.
                If (GlobalMod.GSCManager.VariableObj(i).ObjectType > 0 And (Not COMPDATA.JctTagRegister.IsTagOKToUse(GlobalMod.GSCManager.VariableObj(i).ObjectTag))) Or (GlobalMod.GSCManager.VariableObj(i).ObjectType = 0 And (Not COMPDATA.PipeTagRegister.IsTagOKToUse(GlobalMod.GSCManager.VariableObj(i).ObjectTag))) Then
                    VCount += 1
                    ' RowData keeps the VariableID, because a row number no longer matches the
                    ' variable index i.
                    .RowData(VCount) = GlobalMod.GSCManager.VariableObj(i).VariableID
                    If GlobalMod.GSCManager.VariableObj(i).Apply Then
                        .Cell(CellPropertySettings.flexcpChecked, VCount, 1) = CellCheckedSettings.flexChecked
                    Else
                        .Cell(CellPropertySettings.flexcpChecked, VCount, 1) = CellCheckedSettings.flexUnchecked
                    End If
                    ' Column 1 gets data "0", and the filled text columns get "1", except the pipe
                    ' type column 3, which gets "0".
                    .Cell(CellPropertySettings.flexcpData, VCount, 1) = CStr(0)
                    .Cell(CellPropertySettings.flexcpPictureAlignment, VCount, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter

                    Select Case GlobalMod.GSCManager.VariableObj(i).ObjectType
                        Case Is > 0
                            'Junction
                            .TextMatrix(VCount, 2) = JunctionConstant
                            .Cell(CellPropertySettings.flexcpData, VCount, 2) = CStr(1)

                            VType = GlobalMod.GSCManager.VariableObj(i).ObjectType
                            ' JunctionTypeText is indexed directly by ObjectType.
                            .TextMatrix(VCount, 3) = COMPDATA.JunctionTypeText(VType) 'Junction Type
                            .Cell(CellPropertySettings.flexcpData, VCount, 3) = CStr(1)

                            'Added code to populate data for junction tag so we can select the variable in GSCWhatIfForm

                            j = WORKMOD.JctIndexFromTag(GlobalMod.GSCManager.VariableObj(i).ObjectTag) 'Get Index number for ID
                            ' JctIndexFromTag returns 0 or less when no junction has the tag. In
                            ' that case column 4 shows "J" with the tag, three spaces and "(*)",
                            ' for example "J12   (*)" for tag 12.
                            If j > 0 Then
                                .TextMatrix(VCount, 4) = GlobalMod.JctObj(j).NumberAndName(True, 1, False)
                            Else
                                'Object with this ID does not exist. Set ID to current value and index to 0.
                                .TextMatrix(VCount, 4) = "J" & CommonStrings.ToSTR(GlobalMod.GSCManager.VariableObj(i).ObjectTag) & "".PadLeft(3) & "(*)"
                            End If
                            .Cell(CellPropertySettings.flexcpData, VCount, 4) = CStr(1)

                            ' The parameter text in column 5 depends on the junction type, and
                            ' DataOK uses it with column 4 to find duplicate variables.
                            .TextMatrix(VCount, 5) = GetGSCVarText(VType, GlobalMod.GSCManager.VariableObj(i).ParameterType)
                            .Cell(CellPropertySettings.flexcpData, VCount, 5) = CStr(1)

                            ' A LinkTag of 0 means no link, so NullConstant is written for
                            ' CalcNumAppliedVariables to count. Otherwise the linked junction's
                            ' name is shown, or the same "(*)" form when its tag is not found.
                            If GlobalMod.GSCManager.VariableObj(i).LinkTag = 0 Then
                                .TextMatrix(VCount, 6) = CStr(NullConstant)
                            Else
                                j = WORKMOD.JctIndexFromTag(GlobalMod.GSCManager.VariableObj(i).LinkTag)
                                If j > 0 Then
                                    .TextMatrix(VCount, 6) = GlobalMod.JctObj(j).NumberAndName(True, 1, False)
                                Else
                                    .TextMatrix(VCount, 6) = "J" & CommonStrings.ToSTR(GlobalMod.GSCManager.VariableObj(i).LinkTag) & "".PadLeft(3) & "(*)"
                                End If
                            End If
                            .Cell(CellPropertySettings.flexcpData, VCount, 6) = CStr(1)

                        Case 0
                            'Pipe
                            .TextMatrix(VCount, 2) = PipeConstant
                            .Cell(CellPropertySettings.flexcpData, VCount, 2) = CStr(1)

                            ' Pipes have no type, so column 3 holds NAConstant with data "0".
                            .TextMatrix(VCount, 3) = NAConstant
                            .Cell(CellPropertySettings.flexcpData, VCount, 3) = CStr(0)

                            j = WORKMOD.PipeIndexFromTag(GlobalMod.GSCManager.VariableObj(i).ObjectTag)
                            If j > 0 Then
                                .TextMatrix(VCount, 4) = GlobalMod.PipeObj(j).NumberAndName(True, 1, False)
                            Else
                                ' The missing-pipe text joins the tag directly instead of through
                                ' ToSTR, and gives the form "P7   (*)" for tag 7.
                                .TextMatrix(VCount, 4) = "P" & GlobalMod.GSCManager.VariableObj(i).ObjectTag & "".PadLeft(3) & "(*)"
                            End If
                            .Cell(CellPropertySettings.flexcpData, VCount, 4) = CStr(1)

                            ' Pipes pass 0 as the type to GetGSCVarText, the same value that
                            ' selects this Case.
                            .TextMatrix(VCount, 5) = GetGSCVarText(0, GlobalMod.GSCManager.VariableObj(i).ParameterType)
                            .Cell(CellPropertySettings.flexcpData, VCount, 5) = CStr(1)

                            If GlobalMod.GSCManager.VariableObj(i).LinkTag = 0 Then
                                .TextMatrix(VCount, 6) = CStr(NullConstant)
                            Else
                                j = WORKMOD.PipeIndexFromTag(GlobalMod.GSCManager.VariableObj(i).LinkTag)
                                If j > 0 Then
                                    .TextMatrix(VCount, 6) = GlobalMod.PipeObj(j).NumberAndName(True, 1, False)
                                Else
                                    .TextMatrix(VCount, 6) = "P" & GlobalMod.GSCManager.VariableObj(i).LinkTag & "".PadLeft(3) & "(*)"
                                End If
                            End If
                            .Cell(CellPropertySettings.flexcpData, VCount, 6) = CStr(1)

                    End Select

                    ' A bound is written only when it is above GetSpecialOutputFlags(0, False).
                    ' Otherwise column 7 or 8 stays empty, and DataOK then skips the bound
                    ' comparison for that row.
                    If GlobalMod.GSCManager.VariableObj(i).BoundLower > COMMON.GetSpecialOutputFlags(0, False) Then
                        .TextMatrix(VCount, 7) = CommonStrings.ToSTR(GlobalMod.GSCManager.VariableObj(i).BoundLower)
                    End If
                    If GlobalMod.GSCManager.VariableObj(i).BoundUpper > COMMON.GetSpecialOutputFlags(0, False) Then
                        .TextMatrix(VCount, 8) = CommonStrings.ToSTR(GlobalMod.GSCManager.VariableObj(i).BoundUpper)
                    End If

                End If

            Next i

            ' Trimming to VCount + 1 removes the rows that were set aside for variables that were
            ' skipped.
            .Rows = VCount + 1 'set Rows in grid to selected count.

            ' ResetGridIndices runs after the final row count is set. AutoSizeCols then covers the
            ' text columns 2 to 8.
            ResetGridIndices(GRD_Variables)
            .AutoSizeCols(2, 8, 20)

            ' The info label is shown only when at least one variable row exists below the header.
            If .Rows >= 2 Then
                LBL_VariableInfo.Visible = True
            Else
                LBL_VariableInfo.Visible = False
            End If

        End With

    End Sub

End Class
